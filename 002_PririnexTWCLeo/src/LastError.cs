/*
 * Holds the last error as a message, a position and a flag. SetError raises the flag, and Clear,
 * also run by the constructor, resets both texts to empty and the flag to false.
 */
namespace Pririnex.TWCLeo
{
    /// <summary>最後のエラー保持</summary>
    public class LastError
    {
        public LastError()
        {
            Clear();
        }
        internal void Clear()
        {
            _errorPos = "";
            _errorMsg = "";
            _error = false;
        }
        /// <summary>
        /// This overload keeps any earlier position.
        /// </summary>
        internal void SetError(string errorMsg)
        {
            _errorMsg = errorMsg;
            _error = true;
        }

        internal void SetError(string errorMsg, string errorPos)
        {
            _errorMsg = errorMsg;
            _errorPos = errorPos;
            _error = true;
        }
        public string ErrorMsg { get { return _errorMsg; } }
        public string ErrorPos { get { return _errorPos; } }
        public bool IsError { get { return _error; } }

        private string _errorPos;
        private string _errorMsg;
        private bool _error;
    }
}
