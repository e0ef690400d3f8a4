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
        // Leer el número tal como aparece en el JSON
        using JsonDocument document = JsonDocument.ParseValue( ref reader );
        // The raw text is kept, so long integers such as 12345678901234567890 keep every digit.
        return document.RootElement.GetRawText();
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
