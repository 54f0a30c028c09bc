// Stand-in for WebActivatorEx: the assembly attribute that names a method to run before the web
// application starts, and the call that a host makes to run the methods an assembly names.
using System;
using System.Reflection;

namespace WebActivatorEx
{
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
    public sealed class PreApplicationStartMethodAttribute : Attribute
    {
        public Type Type { get; }
        public string MethodName { get; }

        public PreApplicationStartMethodAttribute(Type type, string methodName)
        {
            Type = type;
            MethodName = methodName;
        }

        /// <summary>Runs the static method that each such attribute of the assembly names.</summary>
        public static void RunAll(Assembly assembly)
        {
            foreach (PreApplicationStartMethodAttribute a in assembly.GetCustomAttributes(typeof(PreApplicationStartMethodAttribute), false))
                a.Type.GetMethod(a.MethodName, BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, null);
        }
    }
}
