/*
 * Converts between strings and typed values, with each method returning 1 for success and 0 for
 * failure. The object overload picks its route from SubjectType. Enum members are matched by name
 * without regard to case, and a message box lists the valid names on a miss. Classes are built
 * through a public parameterless constructor and then filled by a public FromString(string)
 * instance method. Otherwise Val parses the text when OutValue already holds a number. The other
 * overloads copy the string, parse an int or call ToString.
 */
using System;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace SMSupport;

public class TypeConverterBase
{
    public TypeConverterBase()
    {
    }

    /// <summary>
    /// Any conversion exception is swallowed: Dest keeps its old value and 0 is returned.
    /// </summary>
    public static int ConvertFromString(ref int Dest, string TheData, string TypeName)
    {
        int ReturnValue = 0;
        try
        {
            Dest = Conversions.ToInteger(TheData);
            ReturnValue = 1;
        }
        catch (Exception)
        {
        }
        return ReturnValue;
    }

    /// <summary>
    /// Copies the reference as it is, null included, and never fails.
    /// </summary>
    public static int ConvertFromString(ref string Dest, string TheData, string TypeName)
    {
        Dest = TheData;
        return 1;
    }

    public static int ConvertFromString(ref object OutValue, ref string InValue, string InValueType, Type SubjectType = null)
    {
        int ReturnValue = 0;
        bool Done = false;
        if ((SubjectType != null))
        {
            if ((SubjectType.IsEnum))
            {
                {
                    var Fields = SubjectType.GetFields();
                    foreach (FieldInfo fld in Fields)
                    {
                        if (fld.IsStatic)
                        {
                            object Value = fld.GetValue(null);
                            // Both sides are upper-cased, so "red" matches a member named Red, and
                            // the first match wins.
                            if ((InValue.ToUpper() == Value.ToString().ToUpper()))
                            {
                                OutValue = fld.GetValue(null);
                                ReturnValue = 1;
                                Done = true;
                                break;
                            }
                        }
                    }
                    if (!Done)
                    {
                        // OutValue is left as it was passed in, and the box lists each valid name
                        // upper-cased on its own line.
                        string Message = "Wrong enum value for '" + InValue + "'\r\nValid values are:";
                        foreach (FieldInfo fld in Fields)
                        {
                            if (fld.IsStatic)
                            {
                                object Value = fld.GetValue(null);
                                Message = Message + "\r\n" + Value.ToString().ToUpper();
                            }
                        }
                        Interaction.MsgBox(Message, MsgBoxStyle.SystemModal, "SySim - Inject Value Error");
                        ReturnValue = 0;
                        Done = true;
                    }
                }
            }
            else if (SubjectType.IsClass)
            {
                // Both members must be public and may be inherited; if either is missing, nothing
                // is built and 0 is returned.
                ConstructorInfo Ctor = SubjectType.GetConstructor(System.Type.EmptyTypes);
                MethodInfo Meth = SubjectType.GetMethod("FromString", BindingFlags.Instance | BindingFlags.Public | BindingFlags.FlattenHierarchy, System.Type.DefaultBinder, new Type[] {typeof(string)}, null);
                if (((Ctor != null) && (Meth != null)))
                {
                    // Exceptions thrown by the constructor or by FromString are not caught here
                    // and reach the caller.
                    OutValue = Ctor.Invoke(new Object[] {});
                    Meth.Invoke(OutValue, new Object[] {InValue});
                    Done = true;
                    ReturnValue = 1;
                }
            }
            else if (Information.IsNumeric(OutValue))
            {
                // With SubjectType int, OutValue 0 and InValue "42", this branch sets OutValue to
                // the double 42.
                try
                {
                    OutValue = Conversion.Val(InValue);
                    Done = true;
                    ReturnValue = 1;
                }
                catch (Exception)
                {
                }
            }
        }
        return ReturnValue;
    }

    public static int ConvertToString(ref string Dest, string TheData, string TypeName)
    {
        Dest = TheData;
        return 1;
    }

    public static int ConvertToString(ref string Dest, int TheData, string TypeName)
    {
        Dest = TheData.ToString();
        return 1;
    }

    /// <summary>
    /// TheData must not be null, since ToString is called on it directly.
    /// </summary>
    public static int ConvertToString(ref string Dest, object TheData, string TypeName)
    {
        Dest = TheData.ToString();
        return 1;
    }
}
