/*
 * Holds the texts Beschreibung, Typ, Details, Ursache and Abhilfe and an optional Bitmap as one
 * serializable record, which BinarySerialization writes and reads.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace ViRA_Serializer
{
    /// <summary>
    /// BinaryFormatter needs this attribute, and it serializes every private field below, including
    /// the bitmap.
    /// </summary>
    [Serializable]
    public class causeInfo
    {
        private string _Beschreibung;
        private string _Typ;
        private string _Details;
        private string _Ursache;
        private string _Abhilfe;
        /// <summary>
        /// This is the only non-string field, and its type is also the second type name that
        /// CauseInfoBinder admits.
        /// </summary>
        private Bitmap _Bild;

        public string Beschreibung
        {
            get { return _Beschreibung; }
            set { _Beschreibung = value; }
        }

        public string Typ
        {
            get { return _Typ; }
            set { _Typ = value; }
        }

        public string Details
        {
            get { return _Details; }
            set { _Details = value; }
        }

        public string Ursache
        {
            get { return _Ursache; }
            set { _Ursache = value; }
        }

        public string Abhilfe
        {
            get { return _Abhilfe; }
            set { _Abhilfe = value; }
        }

        public Bitmap Bild
        {
            get { return _Bild; }
            set { _Bild = value; }
        }

        /// <summary>
        /// Leaves every field null.
        /// </summary>
        public causeInfo()
        {
        }

        public causeInfo(string Beschreibung, string Typ, string Detail, string Ursache, string Abhilfe, Image img)
        {
            this._Beschreibung = Beschreibung;
            this._Typ = Typ;
            this._Details = Detail;
            this._Ursache = Ursache;
            this._Abhilfe = Abhilfe;
            // A null img leaves _Bild null instead of throwing.
            if (img != null)
            {
                // Builds a new Bitmap from img, so Bild holds a Bitmap even when img is another
                // Image subclass.
                _Bild = new Bitmap(img);
            }
        }
    }
}
