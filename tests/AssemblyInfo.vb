'共有のデータサーバーと pubModule の状態を使うので、テストは一つずつ動かす
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True, MaxParallelThreads:=1)>
