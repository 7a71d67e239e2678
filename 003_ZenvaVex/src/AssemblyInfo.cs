using System.Reflection;
using System.Runtime.InteropServices;

// アセンブリに関する一般情報は以下の属性セットをとおして制御されます。
// アセンブリに関連付けられている情報を変更するには、
// これらの属性値を変更してください。
[assembly: AssemblyTitle("Functions")]
[assembly: AssemblyDescription("")]
[assembly: AssemblyCompany("Fabrikam")]
[assembly: AssemblyProduct("Functions")]
[assembly: AssemblyCopyright("Copyright © Fabrikam 2014")]
[assembly: AssemblyTrademark("")]
[assembly: AssemblyCulture("")]
// ComVisible を false に設定すると、その型はこのアセンブリ内で COM コンポーネントから 
// 参照不可能になります。COM からこのアセンブリ内の型にアクセスす
// る場合は、その型に対して ComVisible 属性を true に設定してください。
[assembly: ComVisible(false)]
[assembly: Guid("158d64db-4d70-4e78-8443-9cef6ca8f795")]
// アセンブリのバージョン情報は、以下の 4 つの値で構成されています:
//
//	メジャー バージョン
//	マイナー バージョン 
//	ビルド番号
//	Revision
//
[assembly: AssemblyVersion("1.2011.1202.1023")]
[assembly: AssemblyFileVersion("1.0.0.6")]
