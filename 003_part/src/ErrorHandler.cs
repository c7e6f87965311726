// ErrorHandler is ErrorLogger (004), which holds the short names 003 and 007 call (a, b, c, Log, TraceException).
global using ErrorHandler = ErrorLogger;
