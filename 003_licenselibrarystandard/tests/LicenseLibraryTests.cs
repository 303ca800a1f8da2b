/*
 * Runs the licence library end to end against a FakeService. Each test signs in through SignIn,
 * which answers the sign-in path with a token and every other path with one fixed reply. The test
 * then calls a single LicenseManager operation and checks the recorded requests and the result.
 * Parallel test runs are disabled because Main's settings and LicenseManager's event are static
 * and shared across tests.
 */
using System.Linq;
using System.Threading.Tasks;
using license_library.standard.License;
using license_library.standard.Models.Exceptions;
using license_library.standard.Models.License;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace license_library.standard.tests
{
    // The library keeps its endpoint, CNPJ, key and token in static state, so each test sets them.
    public class LicenseLibraryTests
    {
        /// <summary>
        /// This is the default reply for every path other than sign-in. The tests expect it to read
        /// as a failed check with Descricao "refused".
        /// </summary>
        const string Refused = "{\"Success\":false,\"Descricao\":\"refused\"}";

        /// <summary>
        /// The token is inserted into the JSON as it stands, so a string token needs its own
        /// quotes. For example "\"t-1\"" gives {"Status":"ok","Token":"t-1"}, while "null" gives a
        /// JSON null token.
        /// </summary>
        static FakeService SignIn(string token, string answer = Refused)
        {
            var service = new FakeService(path => path == "/api/Auth/unidade" ? $"{{\"Status\":\"ok\",\"Token\":{token}}}" : answer);
            Main.SetEndpoint(service.Url);
            Main.SetCNPJ("12345678000199");
            Main.SetAccessKey("key");
            Main.InitializeLibrary();
            return service;
        }

        [Fact]
        public void SignInTokenIsTheBearerOfTheNextCheck()
        {
            using var service = SignIn("\"t-1\"");
            var result = LicenseManager.Validar(new LicenseValidationParamter { Familia = "3", Produto = "2" }, new SessionParameter { keyLicense = "k" });

            // Requests[0] is the sign-in call, and it must carry the CNPJ and access key set in
            // SignIn.
            Assert.Contains("\"Cnpj\":\"12345678000199\"", service.Requests[0].Body);
            Assert.Contains("\"ChaveAcesso\":\"key\"", service.Requests[0].Body);
            var check = service.Requests[1];
            Assert.Equal(("POST", "/api/LicenseValidator/PermissaoUso/Familia/3/Produto/2"), (check.Method, check.Path));
            // The token from sign-in must come back as the bearer, and a fixed api-version header
            // is expected alongside it.
            Assert.Equal("Bearer t-1", check.Headers["Authorization"]);
            Assert.Equal("1.0", check.Headers["api-version"]);
            Assert.Contains("\"keyLicense\":\"k\"", check.Body);
            Assert.Equal((false, "refused"), (result.Success, result.Descricao));
        }

        [Fact]
        public void CheckWithoutProdutoNamesOnlyTheFamily()
        {
            using var service = SignIn("\"t-1\"");
            LicenseManager.Validar(new LicenseValidationParamter { Familia = "3" }, new SessionParameter());
            // Only the last request matters here, so Last() is used instead of a fixed index.
            Assert.Equal("/api/LicenseValidator/PermissaoUso/Familia/3", service.Requests.Last().Path);
        }

        [Fact]
        public void LiberarMaquinaDeletesAndReturnsTheAnswer()
        {
            // The raw body "true" is expected to come back as Success.
            using var service = SignIn("\"t-1\"", "true");
            var result = LicenseManager.LiberarMaquina(new LicenseValidationParamter { Familia = "3", Produto = "2" });
            Assert.Equal(("DELETE", "/api/LicenseValidator/LiberarMaquina/Familia/3/Produto/2"), (service.Requests.Last().Method, service.Requests.Last().Path));
            Assert.True(result.Success);
        }

        [Fact]
        public void ObterQLMGetsTheServiceObject()
        {
            using var service = SignIn("\"t-1\"", "{\"QLM\":0}");
            var result = LicenseManager.ObterQLM(new LicenseValidationParamter { Familia = "3" });
            Assert.Equal(("GET", "/api/LicenseValidator/ObterQLM/Familia/3"), (service.Requests.Last().Method, service.Requests.Last().Path));
            Assert.NotNull(result.Data);
        }

        [Fact]
        public void SignInWithoutTokenThrows()
        {
            // SignIn throws before it returns, so the Dispose call here runs only if sign-in
            // wrongly succeeds.
            Assert.Throws<UsuarioSenhaInvalidoException>(() => SignIn("null").Dispose());
        }

        [Fact]
        public void CheckWithoutAddressThrows()
        {
            // This clears the static endpoint. It stays null until a later test's SignIn sets it
            // again.
            Main.SetEndpoint(null);
            Assert.Throws<EmptyApiAddressException>(() => LicenseManager.Validar(new LicenseValidationParamter { Familia = "3" }, new SessionParameter()));
        }

        [Fact]
        public async Task ActivationRaisesCompletedWithTheResult()
        {
            using var service = SignIn("\"t-1\"");
            LicenseValidationResult received = null;
            // The handler is held in a variable of the library's delegate type so the same
            // instance can be removed afterwards. Because the event is static, a handler left
            // attached would also fire during later tests.
            LicenseManager.LicenseValidationCompletedEventHandler handler = (sender, result) => received = result;
            LicenseManager.LicenseValidationCompleted += handler;
            await LicenseManager.ProcessActivationAsync(new LicenseValidationParamter { Familia = "3" }, new SessionParameter());
            LicenseManager.LicenseValidationCompleted -= handler;
            // received stays null if the event never fires, and ?. turns that case into a failed
            // assertion instead of a NullReferenceException.
            Assert.Equal("refused", received?.Descricao);
        }
    }
}
