/*
 * Echoes each message to the console and appends it, timestamped, to update_debug.log in the
 * assembly's folder.
 */
using System;
using System.IO;
using System.Diagnostics;

namespace garnonex_updater_csharp05
{
  class Debug
  {
    public void WriteDebug(string debugText)
    {
      Console.WriteLine(debugText);

      string debugLog = Path.Combine(Path.GetDirectoryName(typeof(Debug).Assembly.Location), "update_debug.log");
      if (File.Exists(debugLog))
      {
        StreamWriter debugObj = File.AppendText(debugLog);
        debugObj.WriteLine(DateTime.Now.ToString() + ": " + debugText);
        debugObj.Close();
      }
      else
      {
        FileStream debugCreateObj = File.Create(debugLog);
        debugCreateObj.Close();
        // Re-entering now finds the log present and appends, so the console line prints twice.
        this.WriteDebug(debugText);
      }
    }
  }
}
