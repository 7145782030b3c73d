// Stand-in for the package Portable.Licensing (see License.cs): the validation chain License.vb
// runs, each check giving a failure with its message.
using System;
using System.Collections.Generic;

namespace Portable.Licensing.Validation
{
    public interface IValidationFailure
    {
        string Message { get; set; }
        string HowToResolve { get; set; }
    }

    public class GeneralValidationFailure : IValidationFailure
    {
        public string Message { get; set; }
        public string HowToResolve { get; set; }
    }

    public interface IStartValidationChain
    {
        IValidationChain ExpirationDate();
        IValidationChain Signature(string publicKey);
    }

    public interface IAddAdditionalValidationChain
    {
        IStartValidationChain And();
        IEnumerable<IValidationFailure> AssertValidLicense();
    }

    public interface IValidationChain : IAddAdditionalValidationChain
    {
        IAddAdditionalValidationChain When(Func<License, bool> predicate);
    }

    internal class ValidationChainBuilder : IStartValidationChain, IValidationChain
    {
        private class Check
        {
            public Func<License, bool> Test;
            public Func<License, bool> Predicate = license => true;
            public IValidationFailure Failure;
        }

        private readonly License license;
        private readonly List<Check> checks = new List<Check>();

        public ValidationChainBuilder(License license)
        {
            this.license = license;
        }

        private IValidationChain Add(Func<License, bool> test, string message, string howToResolve)
        {
            checks.Add(new Check { Test = test, Failure = new GeneralValidationFailure { Message = message, HowToResolve = howToResolve } });
            return this;
        }

        public IValidationChain ExpirationDate()
        {
            return Add(l => l.Expiration > DateTime.Now, "The license has expired.", "Ask for a new license file.");
        }

        /// <summary>
        /// This stub checks an RSA signature against a public key in RSA's XML form, unlike
        /// Portable.Licensing, which checks an ECDSA signature against its own encoded public key,
        /// so a key made by that library fails here and the check reports a failure.
        /// </summary>
        public IValidationChain Signature(string publicKey)
        {
            return Add(l => l.VerifySignature(publicKey), "The license signature does not verify.", "Use the license file as it was issued.");
        }

        public IAddAdditionalValidationChain When(Func<License, bool> predicate)
        {
            checks[checks.Count - 1].Predicate = predicate;
            return this;
        }

        public IStartValidationChain And()
        {
            return this;
        }

        public IEnumerable<IValidationFailure> AssertValidLicense()
        {
            foreach (var check in checks)
            {
                if (check.Predicate(license) && !check.Test(license))
                    yield return check.Failure;
            }
        }
    }
}
