using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Net;
using System.Text;
using System.Web;
using System.Windows.Forms;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// The weather controls' city picker: the user types a city (name or pinyin), picks one of
    /// the cities the weather service knows by that, and confirms; SelectCityEventHandler tells
    /// the control, which reads the choice from GetCityName (City) and DialogResult.
    /// </summary>
    public class tbSelectOtherForm : Form
    {
        public delegate void SelectCityEventHandlerEventHandler(object sender, EventArgs e);

        public event SelectCityEventHandlerEventHandler SelectCityEventHandler;

        private readonly TextBox txtCity = new TextBox();
        private readonly ListBox lstCities = new ListBox();
        private readonly Button btnOK = new Button();
        private readonly Button btnCancel = new Button();

        public tbSelectOtherForm()
        {
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            ClientSize = new Size(200, 180);
            txtCity.SetBounds(6, 6, 188, 20);
            lstCities.SetBounds(6, 30, 188, 114);
            btnOK.SetBounds(44, 150, 70, 24);
            btnCancel.SetBounds(120, 150, 70, 24);
            btnOK.Text = "OK";
            btnCancel.Text = "Cancel";
            Controls.AddRange(new Control[] { txtCity, lstCities, btnOK, btnCancel });
            txtCity.TextChanged += (s, e) => FindCities(txtCity.Text);
            lstCities.DoubleClick += (s, e) => Choose(DialogResult.OK);
            btnOK.Click += (s, e) => Choose(DialogResult.OK);
            btnCancel.Click += (s, e) => Choose(DialogResult.Cancel);
            FormClosing += OnPickerClosing;
        }

        /// <summary>The city chosen: the picked entry of the list, else the typed text.</summary>
        public string City
        {
            get
            {
                string picked = lstCities.SelectedItem as string;
                return (picked ?? txtCity.Text).Trim();
            }
        }

        public string GetCityName()
        {
            return City;
        }

        /// <summary>Lists the cities whose name, pinyin or province holds the text (the weather service's city search).</summary>
        private void FindCities(string text)
        {
            lstCities.Items.Clear();
            if (text.Trim().Length == 0)
            {
                return;
            }
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(WebUrl.ServerHost + "/weather/cities?q=" + HttpUtility.UrlEncode(text.Trim(), Encoding.UTF8));
                request.Timeout = 10000;
                using (WebResponse response = request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                {
                    string line;
                    while ((line = reader.ReadLine()) != null)
                    {
                        string[] fields = line.Split('|');
                        if (fields.Length >= 2 && fields[1].Length > 0)
                        {
                            lstCities.Items.Add(fields[1]);
                        }
                    }
                }
            }
            catch (WebException)
            {
            }
        }

        private void Choose(DialogResult result)
        {
            DialogResult = result;
            Visible = false;
            SelectCityEventHandler?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Closing the picker only hides it; it counts as a cancel.</summary>
        private void OnPickerClosing(object sender, FormClosingEventArgs e)
        {
            if (e.CloseReason == CloseReason.UserClosing)
            {
                e.Cancel = true;
                Choose(DialogResult.Cancel);
            }
        }
    }
}
