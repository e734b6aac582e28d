/*
 * Holds one station's branch number, name and IP text; [Serializable] lets runtime serializers
 * write all three private fields, and ToString shows the name.
 */
using System;

namespace PrisaRo;

[Serializable]
internal class StationType
{
    private int branch;

    private string stationName;

    /// <summary>
    /// ip is a plain string with no format check, so any text is accepted.
    /// </summary>
    private string ip;

    public int Branch
    {
        get
        {
            return branch;
        }
        set
        {
            branch = value;
        }
    }

    public string StationName
    {
        get
        {
            return stationName;
        }
        set
        {
            stationName = value;
        }
    }

    public string IP
    {
        get
        {
            return ip;
        }
        set
        {
            ip = value;
        }
    }

    public override string ToString()
    {
        return StationName;
    }
}
