/*
 * Each test builds a Host whose event handlers append to a shared list, so the test can check
 * which transfer events fired and in what order. The HTTP tests start an HttpListener on a
 * background thread that records posted form parts into a dictionary the test compares afterwards.
 * The FTP test starts a python3 pyftpdlib process that serves a temporary directory, and polls
 * FtpConnect until the server answers. After each refused call, GetErrorCode is compared with the
 * constants below.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Xunit;

/// <summary>
/// AxEDOffice's HTTP and FTP transfer against servers on this machine: an HttpListener and
/// pyftpdlib, each on a loopback port that the test chooses.
/// </summary>
public class TransferTests : IDisposable
{
    /// <summary>
    /// Codes the tests expect from GetErrorCode after a failing call; the assertions hold only
    /// while these numbers match the control's.
    /// </summary>
    private const int BadArgument = 3, MissingFile = 4, Network = 5, Refused = 6;
    /// <summary>
    /// Event names in the order they were raised, filled by the handlers hooked in the constructor
    /// and asserted at the end of a test.
    /// </summary>
    private readonly List<string> raised = new List<string>();
    private readonly Host host;

    public TransferTests()
    {
        // Host is given a callback that receives the control, and the handlers are attached there,
        // so transfer events from every test land in the list.
        host = new Host(office =>
        {
            office.BeforeDownloadFile += (s, e) => raised.Add("BeforeDownloadFile");
            office.DownloadFileComplete += (s, e) => raised.Add("DownloadFileComplete");
            office.UploadComplete += (s, e) => raised.Add("UploadComplete");
        });
    }

    private AxEDOfficeLib.AxEDOffice Office
    {
        get { return host.Office; }
    }

    public void Dispose()
    {
        host.Dispose();
    }

    private static int FreePort()
    {
        // Binding to port 0 lets the system pick a free loopback port; the listener is stopped
        // again so that the server under test can bind that port.
        TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        int port = ((IPEndPoint)listener.LocalEndpoint).Port;
        listener.Stop();
        return port;
    }

    /// <summary>
    /// Serves GET of the files given, and takes a POST only with the basic credentials of
    /// "ann:pw", keeping each part of its multipart form by its name or file name.
    /// </summary>
    private static HttpListener Serve(string url, Dictionary<string, string> files, Dictionary<string, string> posted)
    {
        HttpListener listener = new HttpListener();
        listener.Prefixes.Add(url);
        listener.Start();
        // Handles one request at a time until the listener stops.
        new Thread(() =>
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    context = listener.GetContext();
                }
                catch (Exception)
                {
                    // GetContext throws once the listener is stopped or closed, which ends this
                    // thread.
                    return;
                }
                string path = context.Request.Url.AbsolutePath;
                byte[] answer = new byte[0];
                if (context.Request.HttpMethod == "POST")
                {
                    string body = new StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd();
                    // Takes the boundary after the '=' in Content-Type, for example "XYZ" from
                    // "multipart/form-data; boundary=XYZ".
                    string boundary = context.Request.ContentType.Split('=')[1];
                    // Each match is one part: its name, an optional filename, headers skipped up
                    // to the blank line, then the content up to CRLF and the next "--boundary".
                    foreach (Match part in Regex.Matches(body, "name=\"(\\w+)\"(?:; filename=\"([^\"]+)\")?.*?\r\n\r\n(.*?)\r\n--" + Regex.Escape(boundary), RegexOptions.Singleline))
                    {
                        // A filename wins over the field name, so the same file posted as
                        // "renamed.txt" gets its own key. Parts are stored before the credentials
                        // are checked, so a refused post still writes here.
                        posted[part.Groups[2].Success ? part.Groups[2].Value : part.Groups[1].Value] = part.Groups[3].Value;
                    }
                    // Any POST without Basic credentials for "ann:pw" gets 401, still with an
                    // empty body.
                    if (context.Request.Headers["Authorization"] != "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes("ann:pw")))
                    {
                        context.Response.StatusCode = 401;
                    }
                }
                else if (files.ContainsKey(path))
                {
                    answer = Encoding.UTF8.GetBytes(files[path]);
                }
                else
                {
                    context.Response.StatusCode = 404;
                }
                context.Response.OutputStream.Write(answer, 0, answer.Length);
                context.Response.Close();
            }
        }) { IsBackground = true }.Start();
        return listener;
    }

    [Fact]
    public void HttpPostsAFormAndDownloads()
    {
        // HttpListener prefixes must end in '/', and the request paths are appended to this.
        string url = "http://127.0.0.1:" + FreePort() + "/";
        Dictionary<string, string> posted = new Dictionary<string, string>();
        Dictionary<string, string> files = new Dictionary<string, string> { { "/files/a.txt", "downloaded" }, { "/files/b.xls", "1\t2\n" } };
        using (HttpListener server = Serve(url, files, posted))
        {
            // An open Word document with known text lets HttpAddPostOpenedFile post it as
            // "letter.doc".
            Office.NewWord();
            host.Application.Selection.TypeText("the document");
            Assert.True(Office.HttpInit());
            Assert.True(Office.HttpAddPostString("title", "Report"));
            Assert.True(Office.HttpAddPostFile(host.Write("notes.txt", "some notes")));
            Assert.True(Office.HttpAddPostFile(host.PathOf("notes.txt"), "renamed.txt"));
            Assert.True(Office.HttpAddPostOpenedFile("letter.doc", null));
            Assert.True(Office.HttpPost(url + "upload", "ann", "pw"));
            // Compared before the unauthenticated post on the next line, which would write to the
            // same dictionary again.
            Assert.Equal(new Dictionary<string, string> { { "title", "Report" }, { "notes.txt", "some notes" }, { "renamed.txt", "some notes" }, { "letter.doc", "the document" } }, posted);
            // Without credentials the server answers 401, which the control reports as a failure
            // with the Network code.
            Assert.False(Office.HttpPost(url + "upload"));
            Assert.Equal(Network, Office.GetErrorCode());
            string downloaded = Office.HttpDownloadFileToTempDir(url + "files/a.txt");
            Assert.Equal(Office.GetTempFilePath("a.txt"), downloaded);
            Assert.Equal("downloaded", File.ReadAllText(downloaded));
            // The served text "1\t2\n" has "2" as its second tab-separated field, which the test
            // expects at cell (2, 1).
            Assert.True(Office.HttpOpenFileFromStream(url + "files/b.xls", "", "ann", "pw"));
            Assert.Equal("2", Office.ExcelGetCellValue(2, 1));
            // A 404 yields an empty path rather than a file.
            Assert.Equal("", Office.HttpDownloadFileToTempDir(url + "files/none.txt"));
            Assert.False(Office.HttpOpenFileFromStream(url + "files/none.txt", "Word.Application"));
            Assert.Equal(Network, Office.GetErrorCode());
            Assert.True(Office.ClearTempFiles());
            Assert.Empty(Directory.GetFiles(Office.GetTempFilePath()));
        }
        // Only the authorized post raised UploadComplete. The two successful downloads each raised
        // a Before/Complete pair, and the two 404 attempts raised only BeforeDownloadFile.
        Assert.Equal(new[] { "UploadComplete", "BeforeDownloadFile", "DownloadFileComplete", "BeforeDownloadFile", "DownloadFileComplete", "BeforeDownloadFile", "BeforeDownloadFile" }, raised);
    }

    [Fact]
    public void HttpMistakesAreRefused()
    {
        Office.HttpInit();
        // No document is open in this test, so there is nothing to post.
        Assert.False(Office.HttpAddPostOpenedFile());
        Assert.False(Office.HttpAddPostFile(host.PathOf("none.txt")));
        Assert.Equal(MissingFile, Office.GetErrorCode());
        Assert.False(Office.HttpAddPostString("", "x"));
        Assert.Equal(BadArgument, Office.GetErrorCode());
        // A fresh free port has nothing listening on it.
        Assert.False(Office.HttpPost("http://127.0.0.1:" + FreePort() + "/"));
        Assert.Equal(Network, Office.GetErrorCode());
        // Refused calls raise no transfer events.
        Assert.Empty(raised);
    }

    [Fact]
    public void FtpUploadsAndDownloads()
    {
        int port = FreePort();
        string served = Directory.CreateDirectory(host.PathOf("served")).FullName;
        string url = "ftp://127.0.0.1:" + port + "/";
        // Serves the directory on the chosen port with write access for user "ann" and password
        // "pw".
        using (Process server = Process.Start(new ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " + port + " -w -u ann -P pw -d " + served) { UseShellExecute = false, RedirectStandardError = true }))
        {
            try
            {
                // Before any FtpConnect, a download fails with the Network code.
                Assert.False(Office.FtpDownloadFile("a.txt", host.PathOf("a.txt")));
                Assert.Equal(Network, Office.GetErrorCode());
                // The server process needs time to start listening, so the test tries up to 100
                // times, 100 ms apart. The loop asserts nothing itself; a server that never starts
                // shows up at the next assertion.
                for (int tries = 0; tries < 100 && !Office.FtpConnect(url, "ann", "pw"); tries++)
                {
                    Thread.Sleep(100);
                }
                Assert.True(Office.FtpUploadFile(host.Write("up.txt", "uploaded"), "a.txt", false));
                Assert.Equal("uploaded", File.ReadAllText(Path.Combine(served, "a.txt")));
                // With the last argument false an existing remote file is not overwritten.
                // host.Write has already replaced the local up.txt with "again".
                Assert.False(Office.FtpUploadFile(host.Write("up.txt", "again"), "a.txt", false));
                Assert.Equal(Refused, Office.GetErrorCode());
                Assert.False(Office.FtpUploadFile(host.PathOf("none.txt"), "b.txt", true));
                Assert.Equal(MissingFile, Office.GetErrorCode());
                // With true the upload overwrites, so the download below reads "again".
                Assert.True(Office.FtpUploadFile(host.PathOf("up.txt"), "a.txt", true));
                Assert.True(Office.FtpDownloadFile("a.txt", host.PathOf("down.txt")));
                Assert.Equal("again", File.ReadAllText(host.PathOf("down.txt")));
                Assert.False(Office.FtpDownloadFile("none.txt", host.PathOf("none.txt")));
                Assert.True(Office.FtpDisConnect());
                // A second disconnect with no open connection fails.
                Assert.False(Office.FtpDisConnect());
                Assert.False(Office.FtpConnect(url, "ann", "wrong"));
                Assert.False(Office.FtpConnect("ftp://127.0.0.1:" + FreePort() + "/"));
                Assert.Equal(Network, Office.GetErrorCode());
            }
            finally
            {
                // Killing the process in finally stops the server even when an assertion throws.
                server.Kill();
            }
        }
    }
}
