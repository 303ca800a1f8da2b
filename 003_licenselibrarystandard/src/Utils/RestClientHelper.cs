/*
 * Wraps RestSharp. Each call builds a fresh client and request against Global.LicenseEndpoint and
 * adds the api-version and Bearer token headers. It then returns the response body deserialized as
 * T. The token is read when each request is built, so a RefreshToken in Main takes effect on the
 * next call. Callers pass paths relative to the endpoint.
 */
using RestSharp;
using System;
using System.Collections.Generic;
using System.Net;

namespace license_library.standard.Utils
{
    static class RestClientHelper
    {
        #region Auxiliar
        /// <summary>
        /// A null or empty RootEndpoint falls back to Global.LicenseEndpoint; no caller here passes
        /// one.
        /// </summary>
        private static RestClient BuildRestClient(string RootEndpoint=null)
        {
            return new RestClient(string.IsNullOrEmpty(RootEndpoint) ? Global.LicenseEndpoint : RootEndpoint);
        }

        private static RestRequest BuildRequest(string RequestURL, List<Parameter> parameters, ICollection<KeyValuePair<string, string>> Headers)
        {
            RestRequest request = new RestRequest(RequestURL);
            request.AddHeader("api-version", Global.ApiVersion);
            request.AddHeader("Authorization", "Bearer " + Global.Token);

            var _parameters = parameters ?? new List<Parameter>();
            foreach (var parameter in _parameters)
                request.AddParameter(parameter);

            // Fixed headers go on first, then the parameters and the caller's headers; a null list
            // or dictionary is treated as empty.
            request.AddHeaders(Headers ?? new Dictionary<string, string>());

            return request;
        }
        #endregion
        internal static T DoGet<T>(string RequestURL, List<Parameter> parameters = null, Dictionary<string, string> Headers = null)
        {
            RestClient client = BuildRestClient();

            RestRequest request = BuildRequest(RequestURL, parameters, Headers);
            // Only the deserialized payload is returned; the response's status code and error
            // details are dropped.
            return client.Get<T>(request).Data;
        }

        internal static T DoPost<T>(string RequestURL, Object Body = null, Dictionary<string, string> Headers = null)
        {
            RestClient client = BuildRestClient();

            RestRequest request = BuildRequest(RequestURL, null, Headers);
            request.Method = Method.POST;
            // Body is serialized as JSON; the session in Validar and the login credentials reach
            // the server this way.
            request.AddJsonBody(Body);

            return client.Post<T>(request).Data;
        }

        internal static T DoPut<T>(string RequestURL, List<Parameter> parameters = null, Dictionary<string, string> Headers = null)
        {
            RestClient client = BuildRestClient();

            RestRequest request = BuildRequest(RequestURL, parameters, Headers);
            return client.Put<T>(request).Data;
        }

        internal static T DoDelete<T>(string RequestURL, List<Parameter> parameters = null, Dictionary<string, string> Headers = null)
        {
            RestClient client = BuildRestClient();

            RestRequest request = BuildRequest(RequestURL, parameters, Headers);
            return client.Delete<T>(request).Data;
        }
    }
}
