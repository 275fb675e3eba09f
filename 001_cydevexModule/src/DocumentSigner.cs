/*
 * Produces document signatures as uppercase hexadecimal SHA-256 digests of a per-type salt joined
 * to the payload. The three public entry points all lead to one path: an object is serialized to
 * compact camelCase JSON, that JSON string is signed as raw data, and raw data is prefixed with
 * its type's salt and a "|" separator before hashing. No state is kept between calls, because each
 * call builds its own serializer options and hash instance.
 */
using System;
using System.Security.Cryptography;
using System.Text;
using System.Text.Json;

public static class DocumentSigner
    {
        /// <summary>
        /// The numeric values are set explicitly, and VehicleHandover is 80 rather than 6; any
        /// integer cast to this enum that matches no member makes GetSalt throw.
        /// </summary>
        public enum DocumentType
        {
            AbsenceRequest = 1,
            ExpenseReport = 2,
            PerformanceReview = 3,
            GenericDocument = 4,
            GenericJsonDocument = 5,
            VehicleHandover = 80,
        }

        /// <summary>
        /// Each member maps to its own fixed salt, so the same payload signed under two types gives
        /// two different hashes.
        /// </summary>
        private static string GetSalt(DocumentType type)
        {
            switch (type)
            {
                case DocumentType.AbsenceRequest: return "<ABSENCE_REQUEST_SALT>";
                case DocumentType.ExpenseReport: return "<EXPENSE_REPORT_SALT>";
                case DocumentType.PerformanceReview: return "<PERFORMANCE_REVIEW_SALT>";
                case DocumentType.GenericDocument: return "<GENERIC_DOCUMENT_SALT>";
                case DocumentType.GenericJsonDocument: return "<GENERIC_JSON_DOCUMENT_SALT>";
                case DocumentType.VehicleHandover: return "<VEHICLE_HANDOVER_SALT>";
                default: throw new ArgumentException("Unknown document type.");
            }
        }
        
        public static string CreateSignature(DocumentType type, string rawData)
        {
            // A null rawData concatenates as empty text, so it signs the same as an empty string.
            string package = GetSalt(type) + "|" + rawData;
            return ComputeHash(package);
        }

        public static string CreateSignatureFromJson(DocumentType type, string jsonPayload)
        {
            // The JSON payload string is signed in place of the 'rawData' parameter
            return CreateSignature(type, jsonPayload);
        }

        /// <summary>
        /// These options decide the exact bytes that are hashed, so changing any of them changes
        /// every signature for the same object; null properties are left out, so a null property
        /// signs the same as an absent one.
        /// </summary>
        public static string CreateSignatureFromObject<T>(DocumentType type, T documentPayload)
        {
            // Serializes the payload to compact camelCase JSON with System.Text.Json before hashing.
            var options = new JsonSerializerOptions 
            { 
                WriteIndented = false, // MUST remain false to guarantee identical byte sequences
                PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
                DefaultIgnoreCondition = System.Text.Json.Serialization.JsonIgnoreCondition.WhenWritingNull
            };
            
            string jsonString = JsonSerializer.Serialize(documentPayload, options);
            return CreateSignatureFromJson(type, jsonString);
        }


        private static string ComputeHash(string dataToHash)
        {
            using (SHA256 sha256 = SHA256.Create())
            {
                byte[] bytes = sha256.ComputeHash(Encoding.UTF8.GetBytes(dataToHash));
                var builder = new StringBuilder();
                for (int i = 0; i < bytes.Length; i++)
                {
                    // Each byte becomes two lowercase hex digits, so the 32-byte digest becomes 64
                    // characters; for example, byte 0x0A gives "0a", and ToUpper below turns it
                    // into "0A".
                    builder.Append(bytes[i].ToString("x2"));
                }
                return builder.ToString().ToUpper();
            }
        }
    }
