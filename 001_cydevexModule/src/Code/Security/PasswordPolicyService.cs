/*
 * Validates passwords locally by length and character classes, then optionally checks them against
 * an online breach range lookup. It also generates passwords from embedded word lists. Generation
 * fills a static word cache, grouped by word length, once per process, then joins random words
 * with a special character and a digit.
 */
using System;
using System.Net.Http;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Reflection;

namespace cydevex.Module.Code.Security
{
    public class PasswordPolicyService
    {
        private readonly HttpClient _httpClient;
        /// <summary>
        /// A client that has no base address gets the range endpoint and a User-Agent header. A
        /// client that already has a base address is used as it is.
        /// </summary>
        public PasswordPolicyService(HttpClient httpClient)
        {
            _httpClient = httpClient;
            if (_httpClient.BaseAddress == null)
            {
                _httpClient.BaseAddress = new Uri("https://api.pwnedpasswords.com/range/");
                _httpClient.DefaultRequestHeaders.Add("User-Agent", "CYDEVEX-Portal-Security");
            }
        }
        public PasswordPolicyService() { }
        private static readonly Dictionary<int, List<string>> _wordCache = new();
        private static readonly object _cacheLock = new object();
        private static bool _isCacheLoaded = false;
        private static readonly string[] _specialCharsList = new[] { "+", "-", "#", "!", "?" };
        /// <summary>
        /// A local failure is returned unchanged, and the breach lookup runs only after the local
        /// check passes.
        /// </summary>
        public async Task<(bool IsValid, string ErrorMessage)> ValidatePasswordOnLineAsync(string password)
        {
            var localCheck = await ValidatePasswordAsync(password);
            if (!localCheck.IsValid) return localCheck;
            if (await IsPasswordPwnedAsync(password))
                return (false, "Ova lozinka je pronađena u poznatim curenjima podataka. Odaberite drugu.");
            return (true, string.Empty);
        }
        public Task<(bool IsValid, string ErrorMessage)> ValidatePasswordAsync(string password)
        {
            if (string.IsNullOrEmpty(password) || password.Length < 14)
                return Task.FromResult((false, "Lozinka mora sadržavati najmanje 14 znakova."));
            int met = 0;
            if (password.Any(char.IsUpper)) met++;
            if (password.Any(char.IsLower)) met++;
            if (password.Any(char.IsDigit)) met++;
            // Any character that is neither a letter nor a digit counts as special, spaces
            // included. For example, "correcthorsebattery1" has only lowercase letters and digits,
            // 2 classes, and fails.
            if (password.Any(c => !char.IsLetterOrDigit(c))) met++;
            if (met < 3)
                return Task.FromResult((false, "Lozinka mora sadržavati barem 3 od 4 karakteristike: velika slova, mala slova, brojeve i specijalne znakove."));
            return Task.FromResult((true, string.Empty));
        }
        private async Task<bool> IsPasswordPwnedAsync(string password)
        {
            try
            {
                using var sha1 = SHA1.Create();
                var hashBytes = sha1.ComputeHash(Encoding.UTF8.GetBytes(password));
                var hashString = BitConverter.ToString(hashBytes).Replace("-", "").ToUpperInvariant();
                // Only the first five hex characters of the SHA-1 hash are sent. The remaining 35
                // characters are searched for in the returned text.
                var prefix = hashString.Substring(0, 5);
                var suffix = hashString.Substring(5);
                var response = await _httpClient.GetAsync(prefix);
                if (!response.IsSuccessStatusCode) return false;
                var content = await response.Content.ReadAsStringAsync();
                return content.Contains(suffix);
            }
            catch
            {
                // A non-success status or any exception counts as not breached, so the password
                // passes when the lookup cannot complete.
                return false;
            }
        }
        public static string GenerateSecurePassword()
        {
            // Words are appended until the text reaches at least 12 characters, then one listed
            // special character and one digit from 0 to 9. Two six-letter words give 12 + 2 = 14
            // characters. Words of other lengths can give another total.
            EnsureCacheLoaded();
            var passwordBuilder = new StringBuilder();
            var usedWords = new HashSet<string>();
            
            // Try to generate 2 segments of 6 letters
            while (passwordBuilder.Length < 12)
            {
                string word = GetRandomWord(6, usedWords);
                passwordBuilder.Append(word);
                usedWords.Add(word);
            }
            
            // Append a special random char from the approved list
            string specialChar = _specialCharsList[RandomNumberGenerator.GetInt32(_specialCharsList.Length)];
            passwordBuilder.Append(specialChar);
            
            // Append a final random number 0-9
            passwordBuilder.Append(RandomNumberGenerator.GetInt32(10));
            
            return passwordBuilder.ToString();
        }

        private static void EnsureCacheLoaded()
        {
            if (_isCacheLoaded) return;

            lock (_cacheLock)
            {
                // The second check stops a thread that waited on the lock from loading the lists
                // again after another thread has finished.
                if (_isCacheLoaded) return;

                var files = new[]
                {
                    "cydevex.Module.Assets.waters_hr.txt",
                    "cydevex.Module.Assets.places_hr.txt",
                    "cydevex.Module.Assets.mountains_hr.txt",
                    "cydevex.Module.Assets.islands_hr.txt",
                    "cydevex.Module.Assets.names_hr.txt"
                };

                var assembly = Assembly.GetExecutingAssembly();

                foreach (var fileRes in files)
                {
                    using var stream = assembly.GetManifestResourceStream(fileRes);
                    // A missing resource is skipped, so the cache may end up holding fewer words,
                    // or none at all.
                    if (stream == null) continue;
                    using var reader = new StreamReader(stream);
                    string? line;
                    while ((line = reader.ReadLine()) != null)
                    {
                        var word = line.Trim();
                        if (word.Length >= 3)
                        {
                            if (!_wordCache.ContainsKey(word.Length))
                            {
                                _wordCache[word.Length] = new List<string>();
                            }
                            _wordCache[word.Length].Add(word);
                        }
                    }
                }
                _isCacheLoaded = true;
            }
        }

        private static string GetRandomWord(int targetLen, HashSet<string> exclude)
        {
            // The search widens outward from the target length. For a target of 6 it tries 6, then
            // 5 and 7, and so on, up to lengths 3 through 16. Distinct keeps delta 0 from trying
            // the same length twice.
            for (int delta = 0; delta <= 10; delta++)
            {
                foreach (var len in new[] { targetLen - delta, targetLen + delta }.Distinct().Where(l => l >= 3))
                {
                    if (_wordCache.TryGetValue(len, out var words))
                    {
                        // The list is shuffled by random keys, and the first word not yet used in
                        // this password is taken.
                        var match = words
                            .OrderBy(_ => RandomNumberGenerator.GetInt32(int.MaxValue))
                            .FirstOrDefault(w => !exclude.Contains(w));
                        if (match != null) return match;
                    }
                }
            }
            // This value is returned when no unused word exists within ten of the target length,
            // for example when no resource loaded.
            return "CydevexPass"; // Ultimate fallback
        }
    }
}
