using System;
using System.Collections.Generic;
using System.Globalization;
using System.Xml.Linq;

/// <summary>
/// Builds the TStream request text that the card request builders send, and checks XML text
/// before it is saved. Global, because WorldPayRequest.cs has no usings.
/// </summary>
public static class XMLHelper
{
    /// <summary>
    /// Returns &lt;TStream&gt;&lt;{root}&gt;...&lt;/{root}&gt;&lt;/TStream&gt; with one element per entry, in
    /// insertion order. A value that is itself a dictionary becomes nested elements; numbers are
    /// written culture-invariant; null gives an empty element.
    /// </summary>
    public static XElement BuildXMLRequest(Dictionary<string, object> elements, string root)
    {
        return new XElement("TStream", new XElement(root, BuildElements(elements)));
    }

    private static List<XElement> BuildElements(Dictionary<string, object> elements)
    {
        List<XElement> list = new List<XElement>();
        foreach (KeyValuePair<string, object> pair in elements)
        {
            Dictionary<string, object> child = pair.Value as Dictionary<string, object>;
            if (child != null)
                list.Add(new XElement(pair.Key, BuildElements(child)));
            else
                list.Add(new XElement(pair.Key, Convert.ToString(pair.Value, CultureInfo.InvariantCulture) ?? ""));
        }
        return list;
    }

    /// <summary>
    /// Returns the given XML text as a well-formed document text; text that is not XML is kept
    /// inside an element named after the file.
    /// </summary>
    public static string CreateXML(string xml, string fileName)
    {
        try
        {
            return XDocument.Parse(xml).ToString();
        }
        catch (Exception)
        {
            return new XElement("Text", new XAttribute("File", fileName ?? ""), xml ?? "").ToString();
        }
    }
}
