/*
 * Validates and manages licenses against the server. Each public call first requires an endpoint,
 * then builds a Familia/Produto path segment and sends it through RestClientHelper. Validar posts
 * the session and returns the server's verdict, while LiberarMaquina and ObterQLM wrap a delete or
 * get result in a ResultMessage. InitializeTimer repeats validation every 24 hours on a timer
 * thread, and each run raises LicenseValidationCompleted. ActivationTimer_Elapsed waits on a
 * shared ManualResetEvent that ProcessActivationAsync signals.
 */
using license_library.standard.Models.License;
using System;
using System.Threading;
using System.Threading.Tasks;
using System.Timers;

namespace license_library.standard.License
{
    public static class LicenseManager
    {
        /// <summary>
        /// Starts unsignaled; ProcessActivationAsync sets it once validation returns, and
        /// ActivationTimer_Elapsed resets it after waiting.
        /// </summary>
        private static ManualResetEvent operationCompleted = new ManualResetEvent(false);

        public static System.Timers.Timer activationTimer;

        public delegate void LicenseValidationCompletedEventHandler(object sender, LicenseValidationResult result);
        public static event LicenseValidationCompletedEventHandler LicenseValidationCompleted;

        private static void InitialValidation()
        {
            if (string.IsNullOrEmpty(Global.LicenseEndpoint))
                throw new Models.Exceptions.EmptyApiAddressException("O endereço da API precisa ser informado");
        }

        public static LicenseValidationResult Validar(LicenseValidationParamter parameter, SessionParameter session)
        {
            InitialValidation();

            // Example: Familia "1" and Produto "2" give "Familia/1/Produto/2"; with Produto null
            // the path ends at "Familia/1".
            var licenseKey = $"Familia/{parameter.Familia}";
            if(parameter.Produto != null)
                licenseKey += $"/Produto/{parameter.Produto}";

            return Utils.RestClientHelper.DoPost<LicenseValidationResult>($"/api/LicenseValidator/PermissaoUso/{licenseKey}", session);
            
        }

        public static ResultMessage LiberarMaquina(LicenseValidationParamter parameter)
        {
            InitialValidation();

            var licenseKey = $"Familia/{parameter.Familia}";
            if (parameter.Produto != null)
                licenseKey += $"/Produto/{parameter.Produto}";

            var result = Utils.RestClientHelper.DoDelete<bool>($"/api/LicenseValidator/LiberarMaquina/{licenseKey}");

            // Only Success is filled, from the bool that the DELETE response deserializes to.
            return new ResultMessage() { Success = result };
        }

        public static ResultMessage ObterQLM(LicenseValidationParamter parameter)
        {
            InitialValidation();

            var licenseKey = $"Familia/{parameter.Familia}";
            if (parameter.Produto != null)
                licenseKey += $"/Produto/{parameter.Produto}";

            var resultObterQLM = Utils.RestClientHelper.DoGet<object>($"/api/LicenseValidator/ObterQLM/{licenseKey}");

            return new ResultMessage() { Data = resultObterQLM };
        }

        public static void InitializeTimer(LicenseValidationParamter parameter, SessionParameter session)
        {
            activationTimer = new System.Timers.Timer();
            // 24 hours is 86,400,000 ms; the timer repeats at that interval, so the first check
            // runs one day after Start.
            activationTimer.Interval = TimeSpan.FromHours(24).TotalMilliseconds;
            activationTimer.Elapsed += (serder, e) => ActivationTimer_Elapsed(parameter, session);
            activationTimer.Start();
        }

        public static void ActivationTimer_Elapsed(LicenseValidationParamter parameter, SessionParameter session)
        {
            // Wait blocks the timer thread until validation finishes; if Validar throws, Wait
            // rethrows before Set is reached and no event is raised.
            ProcessActivationAsync(parameter, session).Wait();

            operationCompleted.WaitOne();
            operationCompleted.Reset();
        }

        public static async Task ProcessActivationAsync(LicenseValidationParamter parameter, SessionParameter session)
        {
            var result = await Task.Run<LicenseValidationResult>(() => Validar(parameter, session));
            operationCompleted.Set();

            LicenseValidationCompleted?.Invoke(null, result);
        }
    }
}
