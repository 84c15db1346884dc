/*
 * Holds connection settings (host, port, service name, user) with defaults, and reads a saved copy
 * from an XML file through XmlSerializer. Load returns a new deserialized object rather than
 * filling the current one, and returns null if opening or parsing fails. The port is kept as an
 * object and coerced to an integer on every get and set.
 */
using System;
using System.Linq;
using System.Xml.Serialization;
using System.IO;
using System.Globalization;
using System.Windows.Forms;

public class clsAppConfig
{
    private string _Host = "update-server.example";

    private object _UPDATE_Puerto = 9503;

    private string _UPDATE_Servicio = "UpdateService";

    private string _Usuario = "";

    public clsAppConfig Load(string sPath)
    {
        XmlSerializer clsSerializer = new XmlSerializer(typeof(clsAppConfig));
        clsAppConfig Retorno = null;
        StreamReader Reader = null;
        try
        {
            Reader = new StreamReader(sPath);
            clsAppConfig con = (clsAppConfig)clsSerializer.Deserialize(Reader);
            Reader.Close();
            Retorno = con;
        }
        catch (Exception ex)
        {
            try
            {
                // Reader is still null if the StreamReader constructor threw; the inner catch
                // swallows that.
                Reader.Close();
            }
            catch (Exception ex2)
            {
            }
        }
        return Retorno;
    }

    public bool IsNumeric(object Expression)
    {
        double retNum;

        // The value is turned into text first, so with NumberStyles.Any text such as "9503" or
        // "9,503" counts as numeric.
        return Double.TryParse(Convert.ToString(Expression), System.Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, out retNum);
    }

    public string Host
    {
        get
        {
            return _Host;
        }
        set
        {
            _Host = value;
        }
    }

    public object UPDATE_Puerto
    {
        get
        {
            // A non-numeric stored value is reset to the 9503 default before converting.
            if (!IsNumeric(_UPDATE_Puerto))
                _UPDATE_Puerto = 9503;
            return Convert.ToInt32(_UPDATE_Puerto);
        }
        set
        {
            // Non-numeric input stores 0, not the 9503 default the getter uses.
            if (!IsNumeric(value))
                value = 0;
            _UPDATE_Puerto = Convert.ToInt32(value);
        }
    }

    public string UPDATE_Servicio
    {
        get
        {
            return _UPDATE_Servicio;
        }
        set
        {
            _UPDATE_Servicio = value;
        }
    }

    public string Usuario
    {
        get
        {
            return _Usuario;
        }
        set
        {
            _Usuario = value;
        }
    }

}
