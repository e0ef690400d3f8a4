using System;
using System.Globalization;
using System.Text.Json;
using System.Text.Json.Serialization;

namespace DorriTix.Models
{
  /// <summary>
  /// Lets a string property accept JSON numbers as well as strings.
  /// </summary>
  public class NumberToStringConverter : JsonConverter<string>
  {
    public override string Read( ref Utf8JsonReader reader, Type typeToConvert, JsonSerializerOptions options )
    {
      if ( reader.TokenType == JsonTokenType.Number )
      {
        // Leer el número como double y convertirlo a string
        double number = reader.GetDouble();
        // The number goes through double, so long integers can lose precision. For example,
        // 12345678901234567890 comes back as 1.2345678901234567E+19.
        return number.ToString( CultureInfo.InvariantCulture );
      }
      else if ( reader.TokenType == JsonTokenType.String )
      {
        // Leer el string directamente
        return reader.GetString();
      }
      // Any token that is not a number or a string, such as true, reads as null.
      return null;
    }

    public override void Write( Utf8JsonWriter writer, string value, JsonSerializerOptions options )
    {
      // Escribir el string como está
      writer.WriteStringValue( value );
    }
  }
}
