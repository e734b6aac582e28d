using System;
using System.Reflection;
using System.Reflection.Emit;
namespace Holders {
	internal class ConstructorDelegateBinder {
		private static ModuleHandle moduleHandle;
		static ConstructorDelegateBinder() { moduleHandle=System.Reflection.Assembly.GetExecutingAssembly().GetModules()[0].ModuleHandle; }
		/// <summary>
		/// Resolves tokens in this assembly's first module. When declaringTypeToken is 16777215 the
		/// constructor is resolved alone; any other value passes that type handle, which lets a
		/// constructor of a generic type resolve.
		/// </summary>
		public static void BindConstructorToStaticFields(int typeToken, int constructorToken, int declaringTypeToken) { var holderType = default(Type); var constructor = default(ConstructorInfo); try { holderType = Type.GetTypeFromHandle(moduleHandle.ResolveTypeHandle(typeToken));if (declaringTypeToken==16777215) constructor = (ConstructorInfo) MethodBase.GetMethodFromHandle(moduleHandle.ResolveMethodHandle(constructorToken));else constructor = (ConstructorInfo) MethodBase.GetMethodFromHandle(moduleHandle.ResolveMethodHandle(constructorToken), moduleHandle.ResolveTypeHandle(declaringTypeToken));} catch ( Exception ) {throw;}
			// A field whose delegate cannot be built or assigned is skipped without error and
			// stays null.
			foreach (var field in holderType.GetFields(BindingFlags.Static|BindingFlags.NonPublic|BindingFlags.GetField)) { try {
					// Argument 0 is the constructor's type by reference, so the call runs the
					// constructor on existing storage. Arguments from index 4 need Ldarg_S, which
					// limits the index to 255. The delegate type is the holder type, so its
					// signature must match these arguments.
					var parameters = constructor.GetParameters(); var argumentCount = parameters.Length + 1; var argumentTypes = new Type[argumentCount]; argumentTypes[0] = constructor.DeclaringType.MakeByRefType(); for (var index = 1;index<argumentCount; index++) argumentTypes[index] = parameters[index - 1].ParameterType; var method = new DynamicMethod(String.Empty, (Type)null, argumentTypes, holderType, true); var il = method.GetILGenerator(); if (argumentCount>0) il.Emit(OpCodes.Ldarg_0); if (argumentCount>1) il.Emit(OpCodes.Ldarg_1); if (argumentCount>2) il.Emit(OpCodes.Ldarg_2); if (argumentCount>3) il.Emit(OpCodes.Ldarg_3); if (argumentCount>4) for (var argumentIndex = 4;argumentIndex<argumentCount; argumentIndex++) il.Emit(OpCodes.Ldarg_S, (byte)argumentIndex); il.Emit(OpCodes.Call, constructor);il.Emit(OpCodes.Ret); var boundDelegate = method.CreateDelegate(holderType); field.SetValue(null, boundDelegate);} catch ( Exception ) {} } } }
}
