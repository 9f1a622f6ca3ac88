using System;
using System.Diagnostics;
using System.IO;

namespace Programs.Tests
{
	/// <summary>
	/// Starts one of the built programs the way its README does (mono Program.exe), feeds it
	/// standard input and returns all that it printed.
	/// </summary>
	static class ConsoleRun
	{
		public static string Run(string exe, string input)
		{
			var start = new ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe))
			{
				UseShellExecute = false,
				RedirectStandardInput = true,
				RedirectStandardOutput = true,
			};
			using (var process = Process.Start(start))
			{
				process.StandardInput.Write(input);
				process.StandardInput.Close();
				string output = process.StandardOutput.ReadToEnd();
				process.WaitForExit();
				return output.Replace("\r\n", "\n");
			}
		}
	}
}
