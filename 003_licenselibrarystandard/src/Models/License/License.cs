/*
 * Data carried to and from the license server. LicenseValidationParamter supplies the URL path and
 * SessionParameter is the JSON body of a validation post. LicenseValidationResult and
 * LoginResultMessage receive deserialized responses, and ResultMessage wraps the results of
 * LiberarMaquina and ObterQLM.
 */
using System;

namespace license_library.standard.Models.License
{
    public class LicenseValidationParamter
    {
        public string Familia { get; set; }
        /// <summary>
        /// Optional; null leaves the Produto segment out of the request path.
        /// </summary>
        public string Produto { get; set; }
    }

    public class LicenseValidationResult
    {
        LicenseValidationResult resultadoValidacao;
        ResultMessage resultadoLiberacao;
        ResultMessage resultadoObterQLM;
        public bool Success { get; set; }

        public DateTime DataValidade { get; set; }
        public string Descricao { get; set; }
        public int NumeroAcessosSimultaneos { get; set; }
        public int OfflineDays { get; set; }
        public int EmergencyDays { get; set; }
    }

    public class ResultMessage
    {
        public bool Success { get; set; }
        public string Message { get; set; }
        public object Data { get; set; }
    }

    public class LoginResultMessage
    {
        public string Status { get; set; }
        public string User { get; set; }
        public string Token { get; set; }
    }

    public class SessionParameter
    {
        public string keyLicense { get; set; }
        public string Ip { get; set; }
        public string Mac { get; set; }
        public string Hostname { get; set; }
        /// <summary>
        /// Defaults to true, so a new session is sent with Status true unless the caller changes
        /// it.
        /// </summary>
        public bool Status { get; set; } = true;
    }
}
