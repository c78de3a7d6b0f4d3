/*
 * Starts the web application with start.sh, waits until the application itself answers, sends one
 * test's requests to the WebForm1 page and then stops the server. One test loads the page over the
 * sample data and checks the timings and grids in the HTML. The other uses an empty data folder
 * and expects a 500 error on the first request and no loading on a postback.
 */
using System;
using System.Collections.Specialized;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using Xunit;

// Serves the page through the README's start script, as a browser would reach it.
public class WebForm1Tests
{
    static string Serve(string dataFolder, Func<WebClient, string, string> request)
    {
        // The first line that start.sh prints is read below as the page's address.
        ProcessStartInfo start = new ProcessStartInfo("bash", "start.sh");
        start.WorkingDirectory = CustomerTests.PartFolder;
        start.EnvironmentVariables["SQL_DATA_DIR"] = dataFolder;
        start.UseShellExecute = false;
        start.RedirectStandardOutput = true;
        Process server = Process.Start(start);
        try
        {
            string address = server.StandardOutput.ReadLine();
            // Up once the application itself answers: 404 for a page that isn't there, where
            // nginx alone refuses or answers 502.
            for (int attempt = 0; attempt < 60; attempt++)
            {
                // Polls up to 60 times, 500 ms apart, about 30 seconds in all; if no 404 arrives
                // in that time, the request still runs.
                try { new WebClient().DownloadString(address.Replace("WebForm1", "NoSuchPage")); }
                catch (WebException e) when (e.Response != null && ((HttpWebResponse) e.Response).StatusCode == HttpStatusCode.NotFound) { break; }
                catch (WebException) { System.Threading.Thread.Sleep(500); }
            }
            return request(new WebClient(), address);
        }
        finally
        {
            // TERM goes to the script's process, and the server is then awaited, so Serve returns
            // only after it has exited.
            Process.Start("kill", "-TERM " + server.Id).WaitForExit();
            server.WaitForExit();
        }
    }

    [Fact]
    public void TheFirstRequestTimesEachLoaderAndBindsTheGrids()
    {
        string page = Serve(Path.Combine(CustomerTests.PartFolder, "src", "App_Data"),
            (client, address) => client.DownloadString(address));

        // The three loaders must be timed in this order, each after an hr and followed by its
        // average in milliseconds.
        Assert.Matches(new Regex("<hr>GetData_UsingSeparateQueriesWithSubqueries<br>Average Ms = [0-9.]+"
            + "<hr>GetData_Using1Query<br>Average Ms = [0-9.]+"
            + "<hr>GetData_UsingSeparateQueriesUsingJoins<br>Average Ms = [0-9.]+<hr>"), page);
        foreach (string grid in new[] { "grdCustomer1", "grdOrder1", "grdOrderDetail1", "grdCustomer2", "grdCustomer3", "grdOrder3", "grdOrderDetail3" })
            Assert.Contains("id=\"" + grid + "\"", page);
        // grdOrder2 must not be rendered, though grdCustomer2 is.
        Assert.DoesNotContain("id=\"grdOrder2\"", page);
        // These are counts of matching cells across all grids on the page.
        Assert.Equal(6, Regex.Matches(page, "<td>Pine Street Market</td>").Count);
        Assert.Equal(8, Regex.Matches(page, "<td>10004</td>").Count);
        Assert.DoesNotContain("RHEIN", page);
    }

    [Fact]
    public void WithNoDataTheFirstRequestFailsAndAPostbackLoadsNothing()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName;
        // Serve expects a string back, so the lambda returns null.
        Serve(folder, (client, address) =>
        {
            WebException error = Assert.Throws<WebException>(() => client.DownloadString(address));
            string body = new StreamReader(error.Response.GetResponseStream()).ReadToEnd();
            Assert.Equal(HttpStatusCode.InternalServerError, ((HttpWebResponse) error.Response).StatusCode);
            Assert.Contains("Error occurred at ", body);

            NameValueCollection postback = new NameValueCollection();
            postback.Add("__VIEWSTATE", "");
            // Posting an empty __VIEWSTATE makes the request a postback; the page must then skip
            // loading, so no timing appears.
            Assert.DoesNotContain("Average Ms", Encoding.UTF8.GetString(client.UploadValues(address, postback)));
            return null;
        });
    }
}
