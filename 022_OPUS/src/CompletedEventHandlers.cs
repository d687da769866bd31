using System.CodeDom.Compiler;
using System.ComponentModel;

[GeneratedCode("wsdl", "2.0.50727.3038")]
public delegate void GetUserCompletedEventHandler(object sender, GetUserCompletedEventArgs e);

[GeneratedCode("wsdl", "2.0.50727.3038")]
public delegate void LoginCompletedEventHandler(object sender, LoginCompletedEventArgs e);

[GeneratedCode("wsdl", "2.0.50727.3038")]
public delegate void LogoutCompletedEventHandler(object sender, AsyncCompletedEventArgs e);

[GeneratedCode("wsdl", "2.0.50727.3038")]
public delegate void OpusXMLCompletedEventHandler(object sender, OpusXMLCompletedEventArgs e);

[GeneratedCode("wsdl", "2.0.50727.3038")]
public delegate void SendSieXmlCompletedEventHandler(object sender, SendSieXmlCompletedEventArgs e);
