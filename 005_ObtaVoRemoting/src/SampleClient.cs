/*
 * Configures .NET Remoting from a config file, pauses one second, then repeatedly runs batches of
 * ten rounds, each making 64 numbered GetString calls on a new SampleObject and printing every
 * reply tagged with the current thread. Exceptions in a batch are printed, and the loop continues
 * until the user enters "q".
 */
using System;
using System.Threading;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Messaging;

using ObtaVo.Remoting;

namespace ObtaVo.Remoting
{
	internal class SampleClient
	{
		[STAThread]
		public static void Main(string[] args)
		{
			try
			{
				Console.WriteLine("Configuring client to use remoted objects...");
				// The relative path resolves against the working directory, so running from
				// elsewhere sends the failure to the outer catch and ends the program.
				RemotingConfiguration.Configure(@"..\..\client.config");
				
				Console.WriteLine("Configuration complete.");
				
				Console.WriteLine("Waiting a few seconds to make sure server has started...");
				Thread.Sleep(TimeSpan.FromSeconds(1));
				
				Console.WriteLine("Starting test...");

				// Naming the thread makes GetThreadInfo print "[Thread: Main] " here.
				Thread.CurrentThread.Name = "Main";
				do
				{
                    try
                    {
                        // Each round makes 64 calls, so one batch makes 640 calls.
                        for (int i = 0; i < 10; i++)
                        {
                            MakeRemoteRequests();
                        }
                    }
                    catch(Exception e)
                    {
                        Console.WriteLine(e.ToString());
                        Console.WriteLine("======================================");
                    }
                    Console.WriteLine("'q' to quit, anything else to continue...");
                }
                while(!Console.ReadLine().Equals("q"));
            }
            catch(Exception ex)
			{
				Console.WriteLine(ex.ToString());
				Console.ReadLine();
			}
		}

		/// <summary>
		/// The object parameter is ignored.
		/// </summary>
		public static void MakeRemoteRequests(object state)
		{
			MakeRemoteRequests();
		}

		public static void MakeRemoteRequests()
		{
			string threadInfo = GetThreadInfo();
			Console.WriteLine("About to make requests to server " + threadInfo + "...");

			SampleObject o = new SampleObject();
			const int numRequests = 64;
			
			for(int i=0; i < numRequests; i++)
			{
				Console.WriteLine(threadInfo + o.GetString(i) + "\t" + i);
			}
		}

		public static string GetThreadInfo()
		{
			Thread t = Thread.CurrentThread;
			string s = "[Thread: " + t.Name;
			// A pool thread with no name yields "[Thread: (pool)] ".
			if(t.IsThreadPoolThread)
			{
				s += "(pool)";
			}
			s += "] ";
			return s;
		}

		public static void TestCallBack(IAsyncResult ar)
		{
			// The cast recovers the delegate that began the asynchronous call, so EndInvoke can
			// return its string.
			TestDelegate test = (TestDelegate) ((AsyncResult) ar).AsyncDelegate;
			string s = GetThreadInfo() + test.EndInvoke(ar);
			Console.WriteLine(s);
		}

		public delegate String TestDelegate(Int32 num);
	}
}
