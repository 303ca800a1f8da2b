/*
 * Holds the library's setup entry points. The setters store the endpoint, access key and CNPJ in
 * Global, and InitializeLibrary then logs in with them to obtain the token that every later
 * request sends. The setters must run first, since login reads all three values, and
 * InitializeLibrary throws when no token comes back.
 */
using license_library.standard.Models.Exceptions;

namespace license_library.standard
{
    public static class Main
    {
        public static void SetEndpoint(string Endpoint)
        {
           Global.LicenseEndpoint = Endpoint;
        }

        public static void SetAccessKey(string ApiKey)
        {
            Global.AccessKey = ApiKey;
        }
        public static void SetCNPJ(string CNPJ)
        {
            Global.CNPJ = CNPJ;
        }

        public static void InitializeLibrary()
        {
            RefreshToken();

            if (string.IsNullOrEmpty(Global.Token))
                throw new UsuarioSenhaInvalidoException("Usuário ou senha é inválido.");

        }

        public static void RefreshToken()
        {
            var body = new
            {                
                Cnpj = Global.CNPJ,
                ChaveAcesso = Global.AccessKey
            };            

            Global.Token = Utils.RestClientHelper.DoPost<Models.License.LoginResultMessage>("/api/Auth/unidade", body).Token;
        }
    }
}
