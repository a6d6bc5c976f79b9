/*
 * Replaces garnonex.exe with a freshly downloaded copy and restarts it. Running garnonex processes
 * are asked to close, and the new build is saved as garnonex.ex$. The current exe is then moved to
 * garnonex.exe_old and the download is renamed into place, with up to ten tries. If the swap does
 * not complete, the backup is moved back, and only a completed swap relaunches the program. Every
 * step is logged through Debug.
 */
using System;
using System.Linq;
using System.Diagnostics;
using System.Threading;
using System.Net;
using System.IO;

namespace garnonex_updater_csharp05
{
  class Program
  {
    static void Main(string[] args)
    {
      Debug debugObj = new Debug();
      debugObj.WriteDebug("start update process");

        Process[] allProcessesByName = Process.GetProcessesByName("garnonex");
        foreach (Process instance in allProcessesByName)
        {
          debugObj.WriteDebug("close instance: " + instance.ToString());
          // CloseMainWindow only requests a close, and WaitForExit gives each instance at most 3
          // seconds. Close releases the handle without killing the process, so an instance that is
          // still running may make the later move fail.
          instance.CloseMainWindow();
          instance.WaitForExit(3000);
          instance.Close();
        }

        debugObj.WriteDebug("try to download update");
        WebClient Client = new WebClient();
        try
        {
          // Relative names resolve against the working directory, unlike the log path, which uses
          // the assembly folder.
          Client.DownloadFile("https://map.example/gprs/internal/garnonex/bin/garnonex.ex$", "garnonex.ex$");
          debugObj.WriteDebug("finished update download");
          Thread.Sleep(500);
        }
        catch (Exception thisException)
        {
          debugObj.WriteDebug("update missed: " + thisException.Message);
        }
        string currentFile = "garnonex.exe";
        string newTempFile = "garnonex.ex$";
        string backupOldFile = "garnonex.exe_old";
        bool replacementCompleted = false;
        short fileReplacementErrorCount = 0;
        if ((File.Exists(currentFile)) && (File.Exists(newTempFile)))
        {
          debugObj.WriteDebug("start update procedure itself");
          debugObj.WriteDebug("try to backup old exe:" + currentFile);
          while (fileReplacementErrorCount < 10)
          {
            try
            {
              Console.WriteLine("try #" + (fileReplacementErrorCount + 1));
              try
              {
                // Clearing any leftover exe_old first lets the following Move succeed, since
                // File.Move fails when the destination exists.
                File.Delete(backupOldFile);
                debugObj.WriteDebug("deleted exe_old");
              }
              catch (Exception eInnerDel)
              {
                debugObj.WriteDebug("deleted exe_old fails with" + eInnerDel.Message);
              }
              // An exception here is caught by the outer handler, which waits one second and
              // retries; the tenth failure ends the loop.
              File.Move(currentFile, backupOldFile);
              debugObj.WriteDebug("moved existing exe to exe_old");
              try
              {
                debugObj.WriteDebug("rename file from:" + newTempFile + " to " + currentFile);
                File.Move(newTempFile, currentFile);
                debugObj.WriteDebug("renamed existing ex$ to exe");
                replacementCompleted = true;
                File.Delete(backupOldFile);
                debugObj.WriteDebug("deleted exe_old");
              }
              catch (Exception eMoveRenewExe)
              {
                debugObj.WriteDebug("error rename files: " + eMoveRenewExe.Message);
                Thread.Sleep(5000);
              }
              // The break runs even when the rename fails, so only failures of the backup move are
              // retried.
              break;
            }
            catch (Exception thisException)
            {
              Thread.Sleep(1000);
              fileReplacementErrorCount++;
              if (fileReplacementErrorCount >= 10)
              {
                debugObj.WriteDebug("error while deleting:" + thisException.Message);
                Thread.Sleep(5000);
              }
              continue;
            }
          }
        }
        // This also runs when no swap was attempted; any failure of the move is logged and
        // ignored.
        if (!replacementCompleted)
        {
          try
          {
            File.Move(backupOldFile, currentFile);
            debugObj.WriteDebug("rollback of backup transaction - check log file");
          }
          catch (Exception eOuter)
          {
            debugObj.WriteDebug("error on rollback transaction: " + eOuter.Message);
            Thread.Sleep(5000);
          } 
        }
        //exactly after the succeeded replacement transaction it should be restart!
        if (File.Exists(currentFile))
        {
          if (replacementCompleted)
          {
            debugObj.WriteDebug("restart SelveNiaGeocoder");
            Process start_its_again = new Process();
            start_its_again.StartInfo.FileName = currentFile;
            start_its_again.Start();
          }
        }
      }
  }
}
