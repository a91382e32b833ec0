namespace GalreNo;

using System.Runtime.InteropServices;

/// <summary>
/// The coclass interfaces: each stands for its I-interface under the coclass name, and
/// CoClass names the class that `new` makes of it.
/// </summary>
[ComImport]
[Guid("58D5F594-910C-4CE2-8CD1-7F816E888DC1")]
[CoClass(typeof(ApplicationClass))]
public interface Application : IApplication
{
}

[ComImport]
[Guid("24D4CF59-3436-4E65-B855-9DE2BD2E5E11")]
[CoClass(typeof(THDatabaseClass))]
public interface THDatabase : ITHDatabase
{
}

[ComImport]
[Guid("0951CD1E-AF7A-4B23-8A7C-583B3E0ECBB7")]
[CoClass(typeof(THDbBOMRecorderClass))]
public interface THDbBOMRecorder : ITHDbBOMRecorder
{
}

[ComImport]
[Guid("AEFDD99E-5E69-4FAB-B967-BF9A8EB89C04")]
[CoClass(typeof(THDbPaperRecorderClass))]
public interface THDbPaperRecorder : ITHDbPaperRecorder
{
}

[ComImport]
[Guid("CE3045A8-F7DB-438D-A64D-CB46F95195BE")]
[CoClass(typeof(THEntXuHaoLabelClass))]
public interface THEntXuHaoLabel : ITHEntXuHaoLabel
{
}
