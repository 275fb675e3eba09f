/*
 * Processing states Pending to Failed, valued 0 to 3, with no display-name attributes.
 */
namespace cydevex.Module.Code.Communication;

public enum Enums { Pending, Processing, Sent, Failed }
