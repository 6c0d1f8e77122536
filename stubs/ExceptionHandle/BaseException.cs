// Stand-in for ExceptionHandle.BaseException (the error-logging library): DumpError appends the error to a
// dated log file in the folder it is given.
using System;
using System.IO;

namespace ExceptionHandle
{
    public class BaseException
    {
        /// <summary>Appends time, info and the exception (with inner exceptions and stack) to Error_yyyyMMdd.log in folder.</summary>
        public static void DumpError(string folder, string info, Exception ex)
        {
            Directory.CreateDirectory(folder);
            string file = Path.Combine(folder, "Error_" + DateTime.Now.ToString("yyyyMMdd") + ".log");
            string text = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + (string.IsNullOrEmpty(info) ? "" : " " + info)
                + Environment.NewLine + ex + Environment.NewLine + Environment.NewLine;
            File.AppendAllText(file, text);
        }
    }
}
