/*
 * Exception type with only a parameterless constructor, carrying no message.
 */
using System;

internal sealed class GdiFailureException : Exception
{
    public GdiFailureException() { }
}
