// Stand-in for the package Portable.Licensing (not served by the registry), written for this
// project from what License.vb calls. A licence file is XML:
//   <License><Type/><Expiration/><Quantity/><Customer><Name/><Email/></Customer>
//   <ProductFeatures><Feature name="...">value</Feature></ProductFeatures><Signature/></License>
// The signature is RSA (SHA-256, PKCS#1) over the License element without its Signature, written
// without formatting; the public key is an RSA key in its XML form. No key is made here.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Xml.Linq;
using Portable.Licensing.Validation;

namespace Portable.Licensing
{
    public enum LicenseType
    {
        Trial = 1,
        Standard = 2
    }

    public class Customer
    {
        public string Name { get; set; }
        public string Email { get; set; }
    }

    public class LicenseAttributes
    {
        private readonly Dictionary<string, string> items;

        internal LicenseAttributes(Dictionary<string, string> items)
        {
            this.items = items;
        }

        public Dictionary<string, string> GetAll()
        {
            return new Dictionary<string, string>(items);
        }
    }

    public class License
    {
        private readonly XElement xml;

        private License(XElement xml)
        {
            this.xml = xml;
            Customer = new Customer
            {
                Name = (string)xml.Element("Customer")?.Element("Name"),
                Email = (string)xml.Element("Customer")?.Element("Email")
            };
            ProductFeatures = new LicenseAttributes(
                (xml.Element("ProductFeatures")?.Elements("Feature") ?? Enumerable.Empty<XElement>())
                    .ToDictionary(f => (string)f.Attribute("name"), f => f.Value));
        }

        public LicenseType Type => (LicenseType)Enum.Parse(typeof(LicenseType), (string)xml.Element("Type") ?? "Standard");

        public DateTime Expiration
        {
            get
            {
                var text = (string)xml.Element("Expiration");
                return text == null ? DateTime.MaxValue : DateTime.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            }
        }

        public int Quantity => (int?)xml.Element("Quantity") ?? 0;

        public Customer Customer { get; }

        public LicenseAttributes ProductFeatures { get; }

        /// <summary>
        /// Reads a licence file; a stream that holds no License element throws.
        /// </summary>
        public static License Load(Stream stream)
        {
            var root = XElement.Load(stream);
            if (root.Name.LocalName != "License")
                throw new FormatException("The file holds no license.");
            return new License(root);
        }

        public IStartValidationChain Validate()
        {
            return new ValidationChainBuilder(this);
        }

        internal bool VerifySignature(string publicKey)
        {
            var signature = (string)xml.Element("Signature");
            if (string.IsNullOrEmpty(publicKey) || string.IsNullOrEmpty(signature))
                return false;

            var signed = new XElement(xml);
            signed.Element("Signature").Remove();
            var data = Encoding.UTF8.GetBytes(signed.ToString(SaveOptions.DisableFormatting));
            try
            {
                using (var rsa = new RSACryptoServiceProvider())
                {
                    rsa.FromXmlString(publicKey);
                    return rsa.VerifyData(data, CryptoConfig.MapNameToOID("SHA256"), Convert.FromBase64String(signature));
                }
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
