/*
 * An attribute that may be applied several times to almost any target. It carries independent
 * enabled, visible and serialized flags, all starting true, plus a label. All four have plain
 * getters and setters that can change them after construction.
 */
using System;
using System.Runtime.InteropServices;

[AttributeUsage(AttributeTargets.Assembly | AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Event | AttributeTargets.Interface | AttributeTargets.Parameter | AttributeTargets.Delegate, AllowMultiple = true, Inherited = false)]
[ComVisible(true)]
internal sealed class ReflectionOptionsAttribute : Attribute
{
    private bool enabled;

    private bool visible;

    private string label;

    private bool serialized;

    public ReflectionOptionsAttribute()
    {
        enabled = true;
        visible = true;
        // The default label is read from StringTable rather than written as a literal.
        label = StringTable.GetString(1078648806);
        serialized = true;
    }

    public bool IsEnabled()
    {
        return enabled;
    }

    public void SetEnabled(bool value)
    {
        enabled = value;
    }

    public bool IsVisible()
    {
        return visible;
    }

    public void SetVisible(bool value)
    {
        visible = value;
    }

    public string GetLabel()
    {
        return label;
    }

    public void SetLabel(string value)
    {
        label = value;
    }

    public bool IsSerialized()
    {
        return serialized;
    }

    public void SetSerialized(bool value)
    {
        serialized = value;
    }
}
