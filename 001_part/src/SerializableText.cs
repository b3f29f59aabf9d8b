/*
 * Wraps one string for ISerializable; it is written and read under the key
 * AdditionalFunctions.CR(typeof(SerializableText)) returns, so both methods must use that same
 * key.
 */
using System.Windows.Forms;
using System;
using System.Security.Cryptography;
using System.Text;
using System.Management;

[Serializable]
public sealed class SerializableText : System.Runtime.Serialization.ISerializable
{
	public string text;
	public SerializableText(string s)
	{
		text = s;
	}

	public SerializableText( System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
	{
		text = info.GetString(AdditionalFunctions.CR(typeof(SerializableText)));
	}
	//序列化类时接口函数自动调用此函数
	public void GetObjectData( System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context )
	{
		info.AddValue(AdditionalFunctions.CR(typeof(SerializableText)), text, typeof(string));
	}

	public SerializableText Duplicate()
	{
		// Copies the wrapped text into a new instance; a null text throws here.
		return new SerializableText(this.text.Clone().ToString());
	}
}
