/*
 * An assembly-level attribute, allowed once per assembly, that carries an enabled flag fixed by
 * its constructor and an overridable flag. The overridable flag starts true and can be changed
 * afterwards.
 */
using System;
using System.Runtime.InteropServices;

[ComVisible(true)]
[AttributeUsage(AttributeTargets.Assembly, AllowMultiple = false, Inherited = false)]
internal sealed class FeatureFlagAttribute : Attribute
{
    private bool enabled;

    private bool overridable;

    public FeatureFlagAttribute(bool value)
    {
        enabled = value;
        overridable = true;
    }

    public bool IsEnabled()
    {
        return enabled;
    }

    public bool IsOverridable()
    {
        return overridable;
    }

    public void SetOverridable(bool value)
    {
        overridable = value;
    }
}
