// Example: signs in to the licence service, then checks, releases and queries a licence.
// Usage: example <service address> <CNPJ> <access key> <familia> [produto]
using System;
using license_library.standard;
using license_library.standard.License;
using license_library.standard.Models.License;
using license_library.standard.Utils;

// At least four arguments are needed, since produto is optional. Exit code 2 marks a usage error,
// apart from the 1 returned by the catch below.
if (args.Length < 4)
{
    Console.Error.WriteLine("usage: example <service address> <CNPJ> <access key> <familia> [produto]");
    return 2;
}
// With no fifth argument Produto stays null, and the tests expect the check URL then to name only
// the family.
var parameter = new LicenseValidationParamter { Familia = args[3], Produto = args.Length > 4 ? args[4] : null };
// The access key also serves as the session's licence key, and the address is fixed to loopback.
var session = new SessionParameter { keyLicense = args[2], Ip = "127.0.0.1", Hostname = Environment.MachineName };
try
{
    // These four Main calls fill the library's static settings, so they must run before any
    // LicenseManager call.
    Main.SetEndpoint(args[0]);
    Main.SetCNPJ(args[1]);
    Main.SetAccessKey(args[2]);
    Main.InitializeLibrary();
    Console.WriteLine("Sign-in: ok, token received (the service's log shows it)");

    var validation = LicenseManager.Validar(parameter, session);
    Console.WriteLine($"Validar: Success={validation.Success}, Descricao={validation.Descricao}");
    Console.WriteLine($"LiberarMaquina: Success={LicenseManager.LiberarMaquina(parameter).Success}");
    Console.WriteLine($"ObterQLM: {System.Text.Json.JsonSerializer.Serialize(LicenseManager.ObterQLM(parameter).Data)}");

    // The handler is attached before ProcessActivationAsync so it receives that call's result. The
    // result may be null, hence the ?. operators.
    LicenseManager.LicenseValidationCompleted += (sender, result) =>
        Console.WriteLine($"LicenseValidationCompleted: Success={result?.Success}, Descricao={result?.Descricao}");
    // GetResult blocks, so the program does not return before activation finishes.
    LicenseManager.ProcessActivationAsync(parameter, session).GetAwaiter().GetResult();
    return 0;
}
catch (Exception e)
{
    Console.WriteLine($"Failed: {e.GetType().Name}: {e.Message}");
    Log.WriteError(e.ToString());
    return 1;
}
