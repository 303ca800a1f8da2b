/*
 * Process-wide settings written by Main and read by LicenseManager and RestClientHelper; every
 * settable value starts null.
 */
namespace license_library.standard
{
    static class Global
    {
        internal static string ApiVersion => "1.0";
        internal static string LicenseEndpoint { get; set; }
        internal static string CNPJ { get; set; }
        internal static string AccessKey { get; set; }
        internal static string Token { get; set; }
    }
}
