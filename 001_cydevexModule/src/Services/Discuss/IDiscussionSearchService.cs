using System.Collections.Generic;
using cydevex.Module.Services.Models;

namespace cydevex.Module.Services.Discuss;

/// <summary>
/// Search over discussions.
/// </summary>
public interface IDiscussionSearchService
{
    /// <summary>
    /// Searches discussions for the given query and returns at most the given number of results.
    /// </summary>
    IReadOnlyList<DiscussionSearchResult> Search(string query, int maxResults = 50);
}
