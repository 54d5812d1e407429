/*
 * Builds three-day weather DataTables for a city from a remote XML weather service, whose pages
 * are fetched through DownloadPage and decoded as GB2312. BuildWeatherTable makes one request and
 * reads the status1 to status3 elements for today and the next two days. ParseForecastTable
 * instead makes one request per day through WrapHtmlBody, which pulls a text field from the page
 * and normalises it before it is split on '|'. Both paths swallow exceptions, so callers see an
 * empty or partial table, an empty string or null rather than an error.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Web;
using System.Windows.Forms;
using System.Xml;
using Microsoft.VisualBasic.CompilerServices;

namespace Welmero.Components
{
  public partial class tbMiniWeather : UserControl
  {
    private DataTable BuildWeatherTable(string city)
    {
      DataTable result = default(DataTable);
      Encoding encode = default(Encoding);
      string url = "";
      string strTemp = "";
      int start = 0;
      int end = 0;
      DateTime now = default(DateTime);
      DataRow dr = null;
      XmlDataDocument XmlDoc = default(XmlDataDocument);
      DateTime today = default(DateTime);
      // The same encoding is used both to URL-encode the city name and to decode the downloaded
      // response.
      encode = Encoding.GetEncoding("GB2312");              //获取编码
      url = "http://php.weather.sina.com.cn/xml.php?city=" + HttpUtility.UrlEncode(city, encode);
      strTemp = this.DownloadPage(url, encode);
      result = new DataTable();
      result.Columns.AddRange(new DataColumn[]
        {
          new DataColumn("id", typeof(string)),
          new DataColumn("day", typeof(DateTime)),
          new DataColumn("temp", typeof(string)),
          new DataColumn("weather", typeof(string)),
          new DataColumn("wind", typeof(string)),
          new DataColumn("ws", typeof(string))
        });
      // Rows never set id, so this default stamps the requested city on every row added below.
      result.Columns["id"].DefaultValue = city;
      try
      {
        if (!string.IsNullOrEmpty(strTemp))
        {
          // A response that does not mention the city, or has it only at index 0, yields the table
          // with columns but no rows.
          if (strTemp.IndexOf(city, 0) <= 0)
          {
            return result;
          }
          string start_str = "<Weather>";
          string end_str = "</Weather>";
          start = strTemp.IndexOf(start_str, 0);
          end = strTemp.IndexOf(end_str, 0);
          // Keeps only the Weather element, from its opening tag through the end of its closing
          // tag, so LoadXml gets one root. If either tag is missing, an index is -1 and Substring
          // throws into the catch below, which returns the rows added so far, here none.
          strTemp = strTemp.Substring(start, end - start + end_str.Length);
          XmlDoc = new XmlDataDocument();
          XmlDoc.LoadXml(strTemp);

          dr = result.NewRow();
          now = DateTime.Now;
          today = now.Date;
          dr["day"] = today;
          // Each statusN element is read by position: child 0 goes to temp, child 1 to weather and
          // child 2 to wind.
          dr["temp"] = XmlDoc.GetElementsByTagName("status1")[0].ChildNodes[0].InnerText;
          dr["weather"] = XmlDoc.GetElementsByTagName("status1")[0].ChildNodes[1].InnerText;
          dr["wind"] = XmlDoc.GetElementsByTagName("status1")[0].ChildNodes[2].InnerText;
          dr["ws"] = string.Format("{0}年{1}月{2}日 {3}风{4}级", Conversions.ToString(dr["id"]), Conversions.ToString(dr["day"]), Conversions.ToString(dr["temp"]), dr["weather"], dr["wind"]);
          result.Rows.Add(dr);

          dr = result.NewRow();
          // Rows are dated from the local date, so the second and third rows are today plus one
          // and plus two days.
          dr["day"] = today.AddDays(1d);
          dr["temp"] = XmlDoc.GetElementsByTagName("status2")[0].ChildNodes[0].InnerText;
          dr["weather"] = XmlDoc.GetElementsByTagName("status2")[0].ChildNodes[1].InnerText;
          dr["wind"] = XmlDoc.GetElementsByTagName("status2")[0].ChildNodes[2].InnerText;
          dr["ws"] = string.Format("{0}年{1}月{2}日 {3}风{4}级", Conversions.ToString(dr["id"]), Conversions.ToString(dr["day"]), Conversions.ToString(dr["temp"]), dr["weather"], dr["wind"]);
          result.Rows.Add(dr);

          dr = result.NewRow();
          dr["day"] = today.AddDays(2d);
          dr["temp"] = XmlDoc.GetElementsByTagName("status3")[0].ChildNodes[0].InnerText;
          dr["weather"] = XmlDoc.GetElementsByTagName("status3")[0].ChildNodes[1].InnerText;
          dr["wind"] = XmlDoc.GetElementsByTagName("status3")[0].ChildNodes[2].InnerText;
          dr["ws"] = string.Format("{0}年{1}月{2}日 {3}风{4}级", dr["id"], Conversions.ToString(dr["day"]), Conversions.ToString(dr["temp"]), Conversions.ToString(dr["weather"]), dr["wind"]);
          result.Rows.Add(dr);
        }
      }
      catch (Exception ex)
      {
        // Any failure is recorded and then cleared at once, so the method still returns the table
        // as built so far.
        ProjectData.SetProjectError(ex);
        ProjectData.ClearProjectError();
      }
      return result;
    }

    private DataTable ParseForecastTable(string city)
    {
      DataTable result = null;
      bool blnIsAfternoon = false;
      DateTime DayFirst = default(DateTime);
      DataRow dr = default(DataRow);
      string[] aryCondition = default(string[]);
      string[] aryTem = default(string[]);
      result = new DataTable();
      result.Columns.AddRange(new DataColumn[]
        {
          new DataColumn("temp", typeof(string)),
          new DataColumn("date", typeof(DateTime)),
          new DataColumn("weather", typeof(string)),
          new DataColumn("images", typeof(string)),
          new DataColumn("Images2", typeof(string))
        });
      // Nothing below assigns temp, so each row's temp column takes this default, the city.
      result.Columns["temp"].DefaultValue = city;
      // Read once, so all three rows use the same choice between the two parts of the text.
      blnIsAfternoon = this.IsAfternoon;
      DayFirst = DateTime.Now.Date;
      // DayCount runs 0, 1 and 2 and is passed to WrapHtmlBody as the day to request.
      for (int DayCount = 0; DayCount <= 2; DayCount++)
      {
        string weather = this.WrapHtmlBody(city, DayCount);
        if (string.IsNullOrEmpty(weather))
        {
          // One empty day response discards the whole table rather than returning the days already
          // parsed.
          return null;
        }
        string[] array = weather.Split(new char[]
          {
            '|'
          });
        aryCondition = null;
        aryTem = null;
        if (array == null || array.Length < 2)
        {
          // A response with fewer than two parts skips that day only, so the table can have fewer
          // than three rows.
          continue;
        }
        aryCondition = array[0].Split("|".ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
        aryTem = array[1].Split("|".ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
        if (aryCondition == null || aryCondition.Length < 4)
        {
          return null;
        }
        if (aryTem == null || aryTem.Length < 4)
        {
          return null;
        }
        dr = result.NewRow();
        dr["date"] = DayFirst.AddDays(DayCount);
        dr["weather"] = aryTem[1] + "↓" + aryCondition[1];
        // In the afternoon the first part is used, otherwise the second; either way every "°C "
        // substring is removed.
        dr["images"] = blnIsAfternoon ? aryCondition[0].Replace("°C ", "") : aryTem[0].Replace("°C ", "");
        dr["Images2"] = blnIsAfternoon ? aryCondition[2] : aryTem[2];
        result.Rows.Add(dr);
      }
      return result;
    }

    private string WrapHtmlBody(string htmlStr, int tday)
    {
      string result = "";
      try
      {
        string http = string.Format("http://php.weather.sina.com.cn/xml.php?city={0}&password=YOUR_PASSWORD&day={1}", HttpUtility.UrlEncode(htmlStr), tday);
        string html = this.DownloadPage(http, Encoding.GetEncoding("GB2312"));
        string[] string_Fmt1 = new string[]
        {
          "<title>"
        };
        string[] string_Fmt2 = new string[]
        {
          "</title>"
        };
        // The downloaded page is passed with title tags as start and end markers, and the result
        // is read from column 7 of the first row.
        DataTable table = this.GetTablesFromHtml(html, string_Fmt1, string_Fmt2);
        if (table != null && table.Rows.Count > 0)
        {
          result = CleanResponseText(table.Rows[0][7].ToString());
          // The text is first cleaned, then converted; ParseForecastTable then splits the
          // converted text on '|'.
          result = this.ConvertWeatherText(result);
        }
      }
      catch (Exception ex)
      {
        // Errors are swallowed, leaving result empty, which ParseForecastTable treats as a failed
        // day and answers with null.
        ProjectData.SetProjectError(ex);
        ProjectData.ClearProjectError();
      }
      return result;
    }
  }
}
