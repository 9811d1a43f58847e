using System;
using Xunit;
public class ProbeTests {
  [Fact] public void Home() { Assert.Equal("/tmp/twcleo-tests-home", Environment.GetEnvironmentVariable("HOME")); Assert.Equal("/tmp/twcleo-tests-home", Environment.GetFolderPath(Environment.SpecialFolder.Personal)); }
}
