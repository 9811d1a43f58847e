/*
 * Remembers a form's bounds and maximized state: SavePos records them, LoadPos applies them, and
 * NotSet stays true until the first save. Both methods skip a minimized form. ExtraProperty is a
 * free table for further values kept with the object, which is serializable.
 */
using System;
using System.Collections;
using System.Windows.Forms;

namespace Pririnex.TWCLeo //040808@
{
	/// <summary>フォーム位置を管理するクラス</summary>
	[Serializable()] 
	public class WindowPos
	{
        //properties
		public bool NotSet
        {
            get { return _notSet; }
        }

        public bool IgnoreWidthHeight
        {
            set { _ignoreWidthHeight = value; }
        }

		// internals
	    private bool _notSet = true;
        private bool _ignoreWidthHeight = false;

        private bool _maximized = false;
        private int _left;
        private int _top;
        private int _width;
        private int _height;

        public System.Collections.Hashtable ExtraProperty = new Hashtable();

        public WindowPos()
        {
        }
		
		/// <summary>フォームの位置情報を復元する</summary>
		public void LoadPos(Form f)
		{
			if( f.WindowState == FormWindowState.Minimized ) 
				return;
			f.Left = _left;
			f.Top = _top;
			// With IgnoreWidthHeight set, only the position is restored.
			if( !_ignoreWidthHeight )
			{
				f.Width = _width;
				f.Height = _height;
			}
			// Maximizing after the bounds are set leaves those bounds as the size the form returns
			// to.
			if( _maximized )
				f.WindowState = FormWindowState.Maximized;
		}
		
		/// <summary>フォームの位置情報を保存する</summary>
		public void SavePos(Form f)
		{
			if( f.WindowState == FormWindowState.Minimized ) return;
			// every close...
			_notSet = false;
			// A maximized form keeps the last normal bounds and only sets the flag.
			if( f.WindowState != FormWindowState.Maximized )
			{
				_left	= f.Left;
				_top	= f.Top;
				_width	= f.Width;
				_height	= f.Height;
				_maximized = false;
			}
			else
			{
				// A form never closed in the normal state takes its restore size from RestoreBounds.
				if( _width == 0 )
				{
					_left	= f.RestoreBounds.Left;
					_top	= f.RestoreBounds.Top;
					_width	= f.RestoreBounds.Width;
					_height	= f.RestoreBounds.Height;
				}
				_maximized = true;
			}
		}
	}
}
