/*
 * Runs the remoting server and client as separate mono processes from src/bin/Debug, feeding the
 * client's prompts through standard input. With the server up, every reply must arrive; with no
 * server, each batch must report the refused connection.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text.RegularExpressions;
using Xunit;

public class SampleClientTests
{
	// The client and the server run from the folder the README starts them in, so that
	// ..\..\client.config and ..\..\server.config resolve as they do for a user.
	static readonly string BinDebug = Path.GetFullPath(Path.Combine(
		AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "src", "bin", "Debug"));

	static Process Start(string exe)
	{
		ProcessStartInfo start = new ProcessStartInfo("mono", exe);
		start.WorkingDirectory = BinDebug;
		// MONO_IOMAP=all lets Mono resolve Windows-style paths such as ..\..\client.config.
		start.EnvironmentVariables["MONO_IOMAP"] = "all";
		start.UseShellExecute = false;
		start.RedirectStandardInput = true;
		start.RedirectStandardOutput = true;
		return Process.Start(start);
	}

	static string RunClient(string input)
	{
		Process client = Start("SampleClient.exe");
		client.StandardInput.Write(input);
		string output = client.StandardOutput.ReadToEnd();
		// The client must exit within 60 seconds once it has been told to quit.
		Assert.True(client.WaitForExit(60000));
		return output;
	}

	[Fact]
	public void EachCallReachesTheServerAndPrintsItsReply()
	{
		Process server = Start("SampleServer.exe");
		try
		{
			Assert.Equal("Server listening; Ctrl+C to stop.", server.StandardOutput.ReadLine());
			string output = RunClient("q\n");

			// The tab and newline after i keep request 1 from also matching request 11.
			for (int i = 0; i < 64; i++)
				Assert.Equal(10, Regex.Matches(output, "\\[Thread: Main\\] Hello from the server for request " + i + "\t" + i + "\n").Count);
			Assert.DoesNotContain("Exception", output);
		}
		finally
		{
			server.Kill();
		}
	}

	[Fact]
	public void WithNoServerEachBatchPrintsTheExceptionAndAsksAgain()
	{
		// "again" runs a second batch and "q" ends the client, so the prompt and the exception
		// each appear twice.
		string output = RunClient("again\nq\n");

		Assert.Equal(2, Regex.Matches(output, "RemotingException: Connection refused").Count);
		Assert.Equal(2, Regex.Matches(output, "'q' to quit, anything else to continue...").Count);
	}
}
