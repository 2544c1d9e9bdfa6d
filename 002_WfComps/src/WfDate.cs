/*
 * Stores a date as text together with a format string and turns it into a DateTime on demand, so
 * dates held as text can be read, sorted and compared. Value sets the text and dateformat sets the
 * format. Dato, SortDate, CompareTo and ToDateTime each reparse the text through parsedate on
 * every call. Parsing can rewrite the stored format, and later reads use the rewritten one. Empty
 * text, the "Julian" format and text that fails to parse all yield DateTime.MinValue.
 */
using System;
using System.Globalization;
using System.Security.Permissions;
using System.Runtime.InteropServices;   

namespace WfComps
{
    [StructLayout(LayoutKind.Auto, CharSet = CharSet.Auto)]
    public class WfDate : IComparable, IConvertible 
    {
         /// <summary>
         /// Raw date text as last set through Value; it stays null until a non-null value is
         /// assigned.
         /// </summary>
         private string fdate;
         /// <summary>
         /// Format handed to ParseExact. parsedate may overwrite it, switching to "dd MMM yyyy" or
         /// swapping its separators, and the change persists for later parses.
         /// </summary>
         private string fdateformat;

         private object getdate()
         {
              return fdate;
         }
   	     /// <summary>
   	     /// Stores the value's ToString text; a null value is ignored, so the previous text stays.
   	     /// </summary>
   	     private void setdate(object date)
         {
              if (date != null) 
              {
                  fdate = date.ToString();
              }
         }
     	  /// <summary>
     	  /// Returns DateTime.MinValue for empty text, for the "Julian" format (dato stays the
     	  /// default DateTime, which equals MinValue) and for any exception inside the try block,
     	  /// such as a null text or format.
     	  /// </summary>
     	  private DateTime parsedate(string ddate)
         { 
            DateTime testdato, dato = new DateTime();
            // Tests the field rather than the parameter; every caller passes fdate, so both hold
            // the same text.
            if (fdate == "")
            {
                dato=DateTime.MinValue;
            }
            else 
            {
               if (fdateformat != "Julian")  
               {
                  try 
                  {
                      if (fdateformat != "dd MMM yyyy")
                      {
                          // An uppercase month initial after the first character marks a
                          // month-name date. For example, "12 Mar 2020" has 'M' at index 3, so the
                          // format becomes "dd MMM yyyy" for this parse and all later ones.
                          if (ddate.IndexOfAny((new char[] {'J','F','M','A','S','O','N','D'})) > 0 )
                          {
                              // monthnames
                              fdateformat = "dd MMM yyyy";
                          }
                      }
                      // Format and text get the same current-culture separator so ParseExact sees
                      // matching separators. With a "/" culture, format "dd.MM.yyyy" and text
                      // "05.03.2021" become "dd/MM/yyyy" and "05/03/2021".
                      fdateformat = fdateformat.Replace("-",CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator);
                      fdateformat = fdateformat.Replace("/",CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator);
                      fdateformat = fdateformat.Replace(".",CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator);
                             
                      ddate = ddate.Replace("-",CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator);
                      ddate = ddate.Replace("/",CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator);
                      ddate = ddate.Replace(".",CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator);
   
                      if (fdateformat == "dd MMM yyyy") 
                      {
                          try 
                          {
                             // Month abbreviations are read with en-US names; if that fails, the
                             // text is parsed freely under the current culture.
                             testdato = DateTime.ParseExact(ddate,fdateformat,CultureInfo.CreateSpecificCulture("en-US"));
                          }
                          catch 
                          {
                             testdato = DateTime.Parse(ddate); 
                          }
                      }
                      else 
                      {
                         testdato = DateTime.ParseExact(ddate,fdateformat,CultureInfo.CurrentCulture);
                      }
                      dato = testdato;
                   }
                   catch (System.Exception)
                   {
                      dato=DateTime.MinValue;
                   }
               }
            } 
            return dato;
         }
 
         private DateTime getdatodate()
         {
            return (parsedate(fdate));
         }
   
     	private string GetDateSortable()
         {
            // In the yyyyMMdd form, plain text order matches date order; unparseable dates give
            // "00010101" and sort first.
            return (this.parsedate(fdate)).ToString("yyyyMMdd") ;
         }

   

           // PUBLIC PROPERTIES
         public object Value
         {
              get
              {
                  // Returns the stored text, not the object that was assigned.
                  return getdate();
              }
   		    set 
              {
                  this.setdate(value); 
              }
         }

         public DateTime Dato
         {
              get
              {
                  return getdatodate();
              }    
         }

	     /// <summary>
	     /// Set this before reading Dato; reading Dato may change the value returned here.
	     /// </summary>
	     public string dateformat 
         {
              get 
              {
                  return fdateformat;
              }
   		    set 
              {
                  this.fdateformat = value; 
              }
         }

         public string SortDate
         {
              get 
              {
                  return GetDateSortable();
              } 
         }



         public int CompareTo(object obj)
         {
              int result=0; 
              // Only an object of exactly the same runtime type is compared, and any other type
              // gives 0. A null obj throws at GetType. Both sides are reparsed, so two unparseable
              // dates compare equal.
              if (obj.GetType() == this.GetType()  )
              {
                  if (this.Dato < (obj as WfDate).Dato  )
                  {
                     result= -1;
                  }
                  else if (this.Dato > (obj as WfDate).Dato) 
                  {
                     result = 1;
                  }
                  else 
                  {
                     result =0;
                  }
              }
              return result;
          }
   

   	     public TypeCode GetTypeCode() 
         {
              // Reports String, since the stored value is a string.
              return this.fdate.GetTypeCode();
         }

         // Convert an object type
              #region IConvertible Members


         public bool ToBoolean(IFormatProvider provider) 
         {
              return false;
         }
         public char ToChar(IFormatProvider provider) {
              return '\0';
         }
         public SByte ToSByte(IFormatProvider provider) {
              return 0;
         }
         public Byte ToByte(IFormatProvider provider) {
              return 0;
         }
         public Int16 ToInt16(IFormatProvider provider) {
              return 0;
         }
         public Int32 ToInt32(IFormatProvider provider) {
              return 0;
         }
         public Int64 ToInt64(IFormatProvider provider) {
              return 0;
         }
         public UInt16 ToUInt16(IFormatProvider provider) {
              return 0;
   
         }
         public UInt32 ToUInt32(IFormatProvider provider) {
              return 0;
         }
         public UInt64 ToUInt64(IFormatProvider provider) {
              return 0;
         }
         public Single ToSingle(IFormatProvider provider) {
              return 0;
         }
         public Double ToDouble(IFormatProvider provider) {
              return 0;
         }
         public Decimal ToDecimal(IFormatProvider provider) {
              return 0;
         }
         public DateTime ToDateTime(IFormatProvider provider) {
              // Ignores provider and parses with the stored format and current culture, the same
              // way Dato does.
              return parsedate(fdate);
         }
         public String ToString(IFormatProvider provider) {
              // Returns the stored text unchanged.
              return fdate.ToString(provider);
         }
         public override String ToString() 
         {
              // Gives the raw stored text, not a reformatted date.
              return fdate;
         }
         public Object ToType(Type conversionType, IFormatProvider provider) {
              return null;
         }
             #endregion



   
     } // end class WfDate
} // end namespace
