/*
 * Adapts the installer's ISetupLog to the static Log: lines go to Log.Info, errors go to
 * Log.Error, and Flush does nothing.
 */
using System;

namespace GARNELIA.WIN
{
    public class SilentSetupLogWriter : Install.ISetupLog
    {
        public SilentSetupLogWriter()
        {
        }

        public void WriteLine(string message)
        {
            Log.Info(message);
        }

        public void WriteError(string message, Exception ex)
        {
            Log.Error(message, ex);
        }

        public void Flush()
        {
        }

        /// <summary>
        /// Closes the same static Log that Main also closes in its finally block.
        /// </summary>
        public void Close()
        {
            Log.Close();
        }
    }
}
