/*
 * Hosts SampleObject as configured in ..\..\server.config, relative to the working directory as
 * for the client, and serves it until the process is stopped.
 */
using System;
using System.Runtime.Remoting;
using System.Threading;

namespace ObtaVo.Remoting
{
	internal class SampleServer
	{
		public static void Main(string[] args)
		{
			RemotingConfiguration.Configure(@"..\..\server.config", false);
			Console.WriteLine("Server listening; Ctrl+C to stop.");
			Thread.Sleep(Timeout.Infinite);
		}
	}
}
