/*
 * Declares a message-only exception type like the other; its second constructor keeps the causing
 * exception as InnerException.
 */
using System;

namespace license_library.standard.Models.Exceptions
{
    public class UsuarioSenhaInvalidoException : Exception
    {
        public UsuarioSenhaInvalidoException(string message) : base(message)
        {
        }

        public UsuarioSenhaInvalidoException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
