using System;
using System.Net;
using System.Net.Sockets;
using System.Threading.Tasks;
using RpcFramework.Utilities;
using Xunit;

namespace WelsaLio.Tests
{
    // AsyncHttpsLoginRequest against the stand-in's self-signed sign-in page.
    public class HttpsLoginTests
    {
        private static Task<CookieContainer> Login(string url, NetworkCredential credentials = null)
        {
            var done = new TaskCompletionSource<CookieContainer>(TaskCreationOptions.RunContinuationsAsynchronously);
            var login = new AsyncHttpsLoginRequest(url, credentials);
            login.RequestCompleted += cookies => done.TrySetResult(cookies);
            login.RequestError += message => done.TrySetException(new WebException(message));
            login.OperationTimeout += () => done.TrySetException(new TimeoutException());
            login.BeginLoginRequest(20);
            return done.Task.WaitAsync(StandIn.Wait);
        }

        [Fact]
        public async Task ALoginBringsBackTheSessionCookie()
        {
            using var standIn = new StandIn();
            var url = $"https://127.0.0.1:{standIn.Https}/login";

            var cookies = await Login(url);

            Assert.NotEmpty(cookies.GetCookies(new Uri(url))["session"].Value);
        }

        [Fact]
        public async Task TheGivenAccountSignsInWhereTheDefaultOneIsRefused()
        {
            using var standIn = new StandIn("--account", "operator:secret");
            var url = $"https://127.0.0.1:{standIn.Https}/login";

            var cookies = await Login(url, new NetworkCredential("operator", "secret"));

            Assert.NotEmpty(cookies.GetCookies(new Uri(url))["session"].Value);
            await Assert.ThrowsAsync<WebException>(() => Login(url));
        }

        [Fact]
        public async Task NoListenerRaisesAnErrorAndAZeroTimeoutThrows()
        {
            var free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            var url = $"https://127.0.0.1:{((IPEndPoint)free.LocalEndpoint).Port}/login";
            free.Stop();

            await Assert.ThrowsAsync<WebException>(() => Login(url));
            Assert.Throws<ArgumentException>(() => new AsyncHttpsLoginRequest(url).BeginLoginRequest(0));
        }
    }
}
