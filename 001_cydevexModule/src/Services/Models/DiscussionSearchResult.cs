/*
 * An immutable record of one search hit: its type, plus optional title, snippet, URL and date.
 */
using System;

namespace cydevex.Module.Services.Models;

public sealed record DiscussionSearchResult(
    string ResultType,
    string? Title,
    string? Snippet,
    string? Url,
    DateTime? Date);
